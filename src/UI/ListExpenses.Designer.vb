Namespace UI
Partial Class ListExpenses
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCategories As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPayees As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents PanelTitle As System.Windows.Forms.Panel
    Friend WithEvents lblListExpenses As System.Windows.Forms.Label
    Friend WithEvents cbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents dgExpenses As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxDate As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxCategory As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxPayee As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxAmount As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxType As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxStatus As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ContextMenuExpenses As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuMenu = New System.Windows.Forms.MenuItem
        Me.mnuCategories = New System.Windows.Forms.MenuItem
        Me.mnuPayees = New System.Windows.Forms.MenuItem
        Me.mnuReport = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuSettings = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.PanelTitle = New System.Windows.Forms.Panel
        Me.lblListExpenses = New System.Windows.Forms.Label
        Me.cbMonth = New System.Windows.Forms.ComboBox
        Me.dgExpenses = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxDate = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxCategory = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxPayee = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxAmount = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxType = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxStatus = New System.Windows.Forms.DataGridTextBoxColumn
        Me.ContextMenuExpenses = New System.Windows.Forms.ContextMenu
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.Add(Me.mnuNew)
        Me.MainMenu.MenuItems.Add(Me.mnuMenu)
        '
        'mnuNew
        '
        Me.mnuNew.Text = "New"
        '
        'mnuMenu
        '
        Me.mnuMenu.MenuItems.Add(Me.mnuCategories)
        Me.mnuMenu.MenuItems.Add(Me.mnuPayees)
        Me.mnuMenu.MenuItems.Add(Me.mnuReport)
        Me.mnuMenu.MenuItems.Add(Me.MenuItem2)
        Me.mnuMenu.MenuItems.Add(Me.mnuSettings)
        Me.mnuMenu.MenuItems.Add(Me.mnuAbout)
        Me.mnuMenu.MenuItems.Add(Me.MenuItem3)
        Me.mnuMenu.MenuItems.Add(Me.mnuExit)
        Me.mnuMenu.Text = "Menu"
        '
        'mnuCategories
        '
        Me.mnuCategories.Text = "Maintain Categories"
        '
        'mnuPayees
        '
        Me.mnuPayees.Text = "Maintain Payees"
        '
        'mnuReport
        '
        Me.mnuReport.Text = "Categories Overview"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "-"
        '
        'mnuSettings
        '
        Me.mnuSettings.Text = "Settings"
        '
        'mnuAbout
        '
        Me.mnuAbout.Text = "About"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "Exit"
        '
        'PanelTitle
        '
        Me.PanelTitle.BackColor = System.Drawing.Color.Maroon
        Me.PanelTitle.Controls.Add(Me.lblListExpenses)
        Me.PanelTitle.Controls.Add(Me.cbMonth)
        Me.PanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitle.Size = New System.Drawing.Size(240, 22)
        '
        'lblListExpenses
        '
        Me.lblListExpenses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblListExpenses.ForeColor = System.Drawing.Color.White
        Me.lblListExpenses.Location = New System.Drawing.Point(0, 3)
        Me.lblListExpenses.Size = New System.Drawing.Size(140, 16)
        Me.lblListExpenses.Text = "List Expenses"
        '
        'cbMonth
        '
        Me.cbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonth.Location = New System.Drawing.Point(150, 0)
        Me.cbMonth.Size = New System.Drawing.Size(90, 22)
        '
        'dgExpenses
        '
        Me.dgExpenses.HeaderBackColor = System.Drawing.Color.LightSalmon
        Me.dgExpenses.Location = New System.Drawing.Point(0, 22)
        Me.dgExpenses.Size = New System.Drawing.Size(240, 246)
        Me.dgExpenses.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxDate)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxCategory)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxPayee)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxAmount)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxType)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxStatus)
        Me.DataGridTableStyle1.MappingName = "Expense"
        '
        'DataGridTextBoxDate
        '
        Me.DataGridTextBoxDate.HeaderText = "Date"
        Me.DataGridTextBoxDate.MappingName = "dueDate"
        Me.DataGridTextBoxDate.NullText = ""
        Me.DataGridTextBoxDate.Width = 64
        '
        'DataGridTextBoxCategory
        '
        Me.DataGridTextBoxCategory.HeaderText = "Category"
        Me.DataGridTextBoxCategory.MappingName = "category"
        Me.DataGridTextBoxCategory.NullText = ""
        Me.DataGridTextBoxCategory.Width = 60
        '
        'DataGridTextBoxPayee
        '
        Me.DataGridTextBoxPayee.HeaderText = "Payee"
        Me.DataGridTextBoxPayee.MappingName = "payee"
        Me.DataGridTextBoxPayee.NullText = ""
        Me.DataGridTextBoxPayee.Width = 60
        '
        'DataGridTextBoxAmount
        '
        Me.DataGridTextBoxAmount.HeaderText = "Amount"
        Me.DataGridTextBoxAmount.MappingName = "amountVis"
        Me.DataGridTextBoxAmount.NullText = ""
        Me.DataGridTextBoxAmount.Width = 50
        '
        'DataGridTextBoxType
        '
        Me.DataGridTextBoxType.HeaderText = "Type"
        Me.DataGridTextBoxType.MappingName = "typeVis"
        Me.DataGridTextBoxType.NullText = ""
        Me.DataGridTextBoxType.Width = 50
        '
        'DataGridTextBoxStatus
        '
        Me.DataGridTextBoxStatus.HeaderText = "Status"
        Me.DataGridTextBoxStatus.MappingName = "statusVis"
        Me.DataGridTextBoxStatus.NullText = ""
        Me.DataGridTextBoxStatus.Width = 50
        '
        'ContextMenuExpenses
        '
        Me.ContextMenuExpenses.MenuItems.Add(Me.mnuEdit)
        Me.ContextMenuExpenses.MenuItems.Add(Me.mnuRemove)
        Me.ContextMenuExpenses.MenuItems.Add(Me.MenuItem1)
        Me.ContextMenuExpenses.MenuItems.Add(Me.mnuCancel)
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
        'ListExpenses
        '
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.PanelTitle)
        Me.Controls.Add(Me.dgExpenses)
        Me.Menu = Me.MainMenu
        Me.Text = "Expense Organizer"

    End Sub

End Class
End Namespace
