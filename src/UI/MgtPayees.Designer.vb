Namespace UI
Partial Class MgtPayees
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents InputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents PanelTitle As System.Windows.Forms.Panel
    Friend WithEvents lblListPayees As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ContextMenuPayees As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridTextBoxName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxAddress As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents dgPayees As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.dgPayees = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.InputPanel = New Microsoft.WindowsCE.Forms.InputPanel
        Me.PanelTitle = New System.Windows.Forms.Panel
        Me.lblListPayees = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.ContextMenuPayees = New System.Windows.Forms.ContextMenu
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(11, 40)
        Me.txtName.Size = New System.Drawing.Size(144, 21)
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(160, 40)
        Me.cmdAdd.Size = New System.Drawing.Size(64, 22)
        Me.cmdAdd.Text = "Save"
        '
        'dgPayees
        '
        Me.dgPayees.HeaderBackColor = System.Drawing.Color.LightSalmon
        Me.dgPayees.Location = New System.Drawing.Point(0, 112)
        Me.dgPayees.Size = New System.Drawing.Size(240, 156)
        Me.dgPayees.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxName)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxAddress)
        Me.DataGridTableStyle1.MappingName = "Payee"
        '
        'DataGridTextBoxName
        '
        Me.DataGridTextBoxName.HeaderText = "Payee Name"
        Me.DataGridTextBoxName.MappingName = "name"
        Me.DataGridTextBoxName.NullText = ""
        Me.DataGridTextBoxName.Width = 100
        '
        'DataGridTextBoxAddress
        '
        Me.DataGridTextBoxAddress.HeaderText = "Address"
        Me.DataGridTextBoxAddress.MappingName = "address"
        Me.DataGridTextBoxAddress.NullText = ""
        Me.DataGridTextBoxAddress.Width = 110
        '
        'PanelTitle
        '
        Me.PanelTitle.BackColor = System.Drawing.Color.Maroon
        Me.PanelTitle.Controls.Add(Me.lblListPayees)
        Me.PanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitle.Size = New System.Drawing.Size(240, 20)
        '
        'lblListPayees
        '
        Me.lblListPayees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblListPayees.ForeColor = System.Drawing.Color.White
        Me.lblListPayees.Location = New System.Drawing.Point(0, 3)
        Me.lblListPayees.Size = New System.Drawing.Size(224, 16)
        Me.lblListPayees.Text = "Maintain Payees"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(16, 24)
        Me.lblName.Size = New System.Drawing.Size(184, 16)
        Me.lblName.Text = "Payee Name"
        '
        'ContextMenuPayees
        '
        Me.ContextMenuPayees.MenuItems.Add(Me.mnuEdit)
        Me.ContextMenuPayees.MenuItems.Add(Me.mnuRemove)
        Me.ContextMenuPayees.MenuItems.Add(Me.MenuItem1)
        Me.ContextMenuPayees.MenuItems.Add(Me.mnuCancel)
        '
        'mnuEdit
        '
        Me.mnuEdit.Text = "Edit"
        '
        'mnuRemove
        '
        Me.mnuRemove.Text = "Delete"
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "-"
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(11, 80)
        Me.txtAddress.Size = New System.Drawing.Size(213, 21)
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(16, 64)
        Me.lblAddress.Size = New System.Drawing.Size(136, 16)
        Me.lblAddress.Text = "Address"
        '
        'MgtPayees
        '
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.PanelTitle)
        Me.Controls.Add(Me.dgPayees)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.txtName)
        Me.Menu = Me.MainMenu
        Me.Text = "Maintenance"

    End Sub

End Class
End Namespace
