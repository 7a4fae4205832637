Namespace UI
Partial Class MgtCategories
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents InputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents PanelTitle As System.Windows.Forms.Panel
    Friend WithEvents lblListCategories As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ContextMenuCategories As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents lblNewCat As System.Windows.Forms.Label
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridTextBoxName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxPayee As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents txtPayee As System.Windows.Forms.TextBox
    Friend WithEvents pbSelectPayee As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents lblLinkPayee As System.Windows.Forms.Label
    Friend WithEvents txtCat As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents dgCategories As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MgtCategories))
        Me.txtCat = New System.Windows.Forms.TextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.dgCategories = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxPayee = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.InputPanel = New Microsoft.WindowsCE.Forms.InputPanel
        Me.PanelTitle = New System.Windows.Forms.Panel
        Me.lblListCategories = New System.Windows.Forms.Label
        Me.lblNewCat = New System.Windows.Forms.Label
        Me.ContextMenuCategories = New System.Windows.Forms.ContextMenu
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.pbSelectPayee = New System.Windows.Forms.PictureBox
        Me.txtPayee = New System.Windows.Forms.TextBox
        Me.lblLinkPayee = New System.Windows.Forms.Label
        '
        'txtCat
        '
        Me.txtCat.Location = New System.Drawing.Point(11, 40)
        Me.txtCat.Size = New System.Drawing.Size(144, 21)
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(160, 40)
        Me.cmdAdd.Size = New System.Drawing.Size(64, 22)
        Me.cmdAdd.Text = "Add"
        '
        'dgCategories
        '
        Me.dgCategories.HeaderBackColor = System.Drawing.Color.LightSalmon
        Me.dgCategories.Location = New System.Drawing.Point(0, 112)
        Me.dgCategories.Size = New System.Drawing.Size(240, 156)
        Me.dgCategories.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxName)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxPayee)
        Me.DataGridTableStyle1.MappingName = "Category"
        '
        'DataGridTextBoxName
        '
        Me.DataGridTextBoxName.HeaderText = "Category Name"
        Me.DataGridTextBoxName.MappingName = "name"
        Me.DataGridTextBoxName.NullText = ""
        Me.DataGridTextBoxName.Width = 130
        '
        'DataGridTextBoxPayee
        '
        Me.DataGridTextBoxPayee.HeaderText = "Payee"
        Me.DataGridTextBoxPayee.MappingName = "payee"
        Me.DataGridTextBoxPayee.NullText = ""
        Me.DataGridTextBoxPayee.Width = 80
        '
        'PanelTitle
        '
        Me.PanelTitle.BackColor = System.Drawing.Color.Maroon
        Me.PanelTitle.Controls.Add(Me.lblListCategories)
        Me.PanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitle.Size = New System.Drawing.Size(240, 20)
        '
        'lblListCategories
        '
        Me.lblListCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblListCategories.ForeColor = System.Drawing.Color.White
        Me.lblListCategories.Location = New System.Drawing.Point(0, 3)
        Me.lblListCategories.Size = New System.Drawing.Size(224, 16)
        Me.lblListCategories.Text = "Maintain Categories"
        '
        'lblNewCat
        '
        Me.lblNewCat.Location = New System.Drawing.Point(16, 24)
        Me.lblNewCat.Size = New System.Drawing.Size(184, 16)
        Me.lblNewCat.Text = "Category Name:"
        '
        'ContextMenuCategories
        '
        Me.ContextMenuCategories.MenuItems.Add(Me.mnuEdit)
        Me.ContextMenuCategories.MenuItems.Add(Me.mnuRemove)
        Me.ContextMenuCategories.MenuItems.Add(Me.MenuItem1)
        Me.ContextMenuCategories.MenuItems.Add(Me.mnuCancel)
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
        'pbSelectPayee
        '
        Me.pbSelectPayee.Image = CType(resources.GetObject("pbSelectPayee.Image"), System.Drawing.Image)
        Me.pbSelectPayee.Location = New System.Drawing.Point(200, 82)
        Me.pbSelectPayee.Size = New System.Drawing.Size(18, 16)
        '
        'txtPayee
        '
        Me.txtPayee.Location = New System.Drawing.Point(11, 80)
        Me.txtPayee.ReadOnly = True
        Me.txtPayee.Size = New System.Drawing.Size(181, 21)
        '
        'lblLinkPayee
        '
        Me.lblLinkPayee.Location = New System.Drawing.Point(16, 64)
        Me.lblLinkPayee.Size = New System.Drawing.Size(136, 16)
        Me.lblLinkPayee.Text = "Link to a Payee:"
        '
        'MgtCategories
        '
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.lblLinkPayee)
        Me.Controls.Add(Me.txtPayee)
        Me.Controls.Add(Me.pbSelectPayee)
        Me.Controls.Add(Me.lblNewCat)
        Me.Controls.Add(Me.PanelTitle)
        Me.Controls.Add(Me.dgCategories)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.txtCat)
        Me.Menu = Me.MainMenu
        Me.Text = "Maintenance"

    End Sub

End Class
End Namespace
