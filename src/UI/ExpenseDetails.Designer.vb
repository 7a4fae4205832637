Namespace UI
Partial Class ExpenseDetails
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents InputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabDate As System.Windows.Forms.TabPage
    Friend WithEvents lblSaturday As System.Windows.Forms.Label
    Friend WithEvents lblFriday As System.Windows.Forms.Label
    Friend WithEvents lblThursday As System.Windows.Forms.Label
    Friend WithEvents lblWednesday As System.Windows.Forms.Label
    Friend WithEvents lblTuesday As System.Windows.Forms.Label
    Friend WithEvents lblMonday As System.Windows.Forms.Label
    Friend WithEvents lblSunday As System.Windows.Forms.Label
    Friend WithEvents lblMonthYear As System.Windows.Forms.Label
    Friend WithEvents cbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents TabCategory As System.Windows.Forms.TabPage
    Friend WithEvents pbPrev As System.Windows.Forms.PictureBox
    Friend WithEvents pbNext As System.Windows.Forms.PictureBox
    Friend WithEvents panelCat As System.Windows.Forms.Panel
    Friend WithEvents TabAmount As System.Windows.Forms.TabPage
    Friend WithEvents cbForeignCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents lblForeignCurr As System.Windows.Forms.Label
    Friend WithEvents rbForeign As System.Windows.Forms.RadioButton
    Friend WithEvents rbLocal As System.Windows.Forms.RadioButton
    Friend WithEvents lblAmounts As System.Windows.Forms.Label
    Friend WithEvents lblAmountValueForeign As System.Windows.Forms.Label
    Friend WithEvents lblCurr As System.Windows.Forms.Label
    Friend WithEvents lblAmountValue As System.Windows.Forms.Label
    Friend WithEvents TabInfo As System.Windows.Forms.TabPage
    Friend WithEvents cbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblExpenseType As System.Windows.Forms.Label
    Friend WithEvents pbAddlInfoNext As System.Windows.Forms.PictureBox
    Friend WithEvents txtAddlInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblAddlInfo As System.Windows.Forms.Label
    Friend WithEvents TabSummary As System.Windows.Forms.TabPage
    Friend WithEvents lblSummaryStatus As System.Windows.Forms.Label
    Friend WithEvents lblStatusSummary As System.Windows.Forms.Label
    Friend WithEvents lblSummaryAmountOfExpenseForeign As System.Windows.Forms.Label
    Friend WithEvents lblSummaryType As System.Windows.Forms.Label
    Friend WithEvents pbSummarySave As System.Windows.Forms.PictureBox
    Friend WithEvents txtSummaryAddlInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblSummaryPayee As System.Windows.Forms.Label
    Friend WithEvents lblSubTitle As System.Windows.Forms.Label
    Friend WithEvents lblSummaryAmountOfExpense As System.Windows.Forms.Label
    Friend WithEvents lblSummaryCategory As System.Windows.Forms.Label
    Friend WithEvents lblSummaryDate As System.Windows.Forms.Label
    Friend WithEvents PanelLabel As System.Windows.Forms.Panel
    Friend WithEvents lblForeignAmountSummary As System.Windows.Forms.Label
    Friend WithEvents lblTypeSummary As System.Windows.Forms.Label
    Friend WithEvents lblDateSummary As System.Windows.Forms.Label
    Friend WithEvents lblCatSummary As System.Windows.Forms.Label
    Friend WithEvents lblPayeeSummary As System.Windows.Forms.Label
    Friend WithEvents lblAddlInfoSummary As System.Windows.Forms.Label
    Friend WithEvents lblAmountSummary As System.Windows.Forms.Label
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExpenseDetails))
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.InputPanel = New Microsoft.WindowsCE.Forms.InputPanel
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabDate = New System.Windows.Forms.TabPage
        Me.lblSaturday = New System.Windows.Forms.Label
        Me.lblFriday = New System.Windows.Forms.Label
        Me.lblThursday = New System.Windows.Forms.Label
        Me.lblWednesday = New System.Windows.Forms.Label
        Me.lblTuesday = New System.Windows.Forms.Label
        Me.lblMonday = New System.Windows.Forms.Label
        Me.lblSunday = New System.Windows.Forms.Label
        Me.lblMonthYear = New System.Windows.Forms.Label
        Me.cbYear = New System.Windows.Forms.ComboBox
        Me.cbMonth = New System.Windows.Forms.ComboBox
        Me.TabCategory = New System.Windows.Forms.TabPage
        Me.pbPrev = New System.Windows.Forms.PictureBox
        Me.pbNext = New System.Windows.Forms.PictureBox
        Me.panelCat = New System.Windows.Forms.Panel
        Me.TabAmount = New System.Windows.Forms.TabPage
        Me.cbForeignCurrency = New System.Windows.Forms.ComboBox
        Me.lblForeignCurr = New System.Windows.Forms.Label
        Me.rbForeign = New System.Windows.Forms.RadioButton
        Me.rbLocal = New System.Windows.Forms.RadioButton
        Me.lblAmounts = New System.Windows.Forms.Label
        Me.lblAmountValueForeign = New System.Windows.Forms.Label
        Me.lblCurr = New System.Windows.Forms.Label
        Me.lblAmountValue = New System.Windows.Forms.Label
        Me.TabInfo = New System.Windows.Forms.TabPage
        Me.cbStatus = New System.Windows.Forms.ComboBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblExpenseType = New System.Windows.Forms.Label
        Me.pbAddlInfoNext = New System.Windows.Forms.PictureBox
        Me.txtAddlInfo = New System.Windows.Forms.TextBox
        Me.lblAddlInfo = New System.Windows.Forms.Label
        Me.TabSummary = New System.Windows.Forms.TabPage
        Me.lblSummaryStatus = New System.Windows.Forms.Label
        Me.lblStatusSummary = New System.Windows.Forms.Label
        Me.lblSummaryAmountOfExpenseForeign = New System.Windows.Forms.Label
        Me.lblSummaryType = New System.Windows.Forms.Label
        Me.pbSummarySave = New System.Windows.Forms.PictureBox
        Me.txtSummaryAddlInfo = New System.Windows.Forms.TextBox
        Me.lblSummaryPayee = New System.Windows.Forms.Label
        Me.lblSubTitle = New System.Windows.Forms.Label
        Me.lblSummaryAmountOfExpense = New System.Windows.Forms.Label
        Me.lblSummaryCategory = New System.Windows.Forms.Label
        Me.lblSummaryDate = New System.Windows.Forms.Label
        Me.PanelLabel = New System.Windows.Forms.Panel
        Me.lblForeignAmountSummary = New System.Windows.Forms.Label
        Me.lblTypeSummary = New System.Windows.Forms.Label
        Me.lblDateSummary = New System.Windows.Forms.Label
        Me.lblCatSummary = New System.Windows.Forms.Label
        Me.lblPayeeSummary = New System.Windows.Forms.Label
        Me.lblAddlInfoSummary = New System.Windows.Forms.Label
        Me.lblAmountSummary = New System.Windows.Forms.Label
        Me.StatusBar = New System.Windows.Forms.StatusBar
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.Add(Me.mnuCancel)
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabDate)
        Me.TabControl.Controls.Add(Me.TabCategory)
        Me.TabControl.Controls.Add(Me.TabAmount)
        Me.TabControl.Controls.Add(Me.TabInfo)
        Me.TabControl.Controls.Add(Me.TabSummary)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(240, 249)
        '
        'TabDate
        '
        Me.TabDate.BackColor = System.Drawing.Color.Tan
        Me.TabDate.Controls.Add(Me.lblSaturday)
        Me.TabDate.Controls.Add(Me.lblFriday)
        Me.TabDate.Controls.Add(Me.lblThursday)
        Me.TabDate.Controls.Add(Me.lblWednesday)
        Me.TabDate.Controls.Add(Me.lblTuesday)
        Me.TabDate.Controls.Add(Me.lblMonday)
        Me.TabDate.Controls.Add(Me.lblSunday)
        Me.TabDate.Controls.Add(Me.lblMonthYear)
        Me.TabDate.Controls.Add(Me.cbYear)
        Me.TabDate.Controls.Add(Me.cbMonth)
        Me.TabDate.Location = New System.Drawing.Point(0, 0)
        Me.TabDate.Size = New System.Drawing.Size(240, 226)
        Me.TabDate.Text = "Date"
        '
        'lblSaturday
        '
        Me.lblSaturday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSaturday.ForeColor = System.Drawing.Color.Red
        Me.lblSaturday.Location = New System.Drawing.Point(218, 22)
        Me.lblSaturday.Size = New System.Drawing.Size(12, 16)
        Me.lblSaturday.Text = "S"
        '
        'lblFriday
        '
        Me.lblFriday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFriday.Location = New System.Drawing.Point(184, 22)
        Me.lblFriday.Size = New System.Drawing.Size(12, 16)
        Me.lblFriday.Text = "F"
        '
        'lblThursday
        '
        Me.lblThursday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblThursday.Location = New System.Drawing.Point(150, 22)
        Me.lblThursday.Size = New System.Drawing.Size(12, 16)
        Me.lblThursday.Text = "T"
        '
        'lblWednesday
        '
        Me.lblWednesday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblWednesday.Location = New System.Drawing.Point(116, 22)
        Me.lblWednesday.Size = New System.Drawing.Size(17, 14)
        Me.lblWednesday.Text = "W"
        '
        'lblTuesday
        '
        Me.lblTuesday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTuesday.Location = New System.Drawing.Point(82, 22)
        Me.lblTuesday.Size = New System.Drawing.Size(12, 16)
        Me.lblTuesday.Text = "T"
        '
        'lblMonday
        '
        Me.lblMonday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMonday.Location = New System.Drawing.Point(48, 22)
        Me.lblMonday.Size = New System.Drawing.Size(12, 16)
        Me.lblMonday.Text = "M"
        '
        'lblSunday
        '
        Me.lblSunday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSunday.ForeColor = System.Drawing.Color.Red
        Me.lblSunday.Location = New System.Drawing.Point(14, 22)
        Me.lblSunday.Size = New System.Drawing.Size(12, 16)
        Me.lblSunday.Text = "S"
        '
        'lblMonthYear
        '
        Me.lblMonthYear.Location = New System.Drawing.Point(3, 2)
        Me.lblMonthYear.Size = New System.Drawing.Size(78, 18)
        Me.lblMonthYear.Text = "Month/Year:"
        '
        'cbYear
        '
        Me.cbYear.Location = New System.Drawing.Point(179, 0)
        Me.cbYear.Size = New System.Drawing.Size(61, 22)
        '
        'cbMonth
        '
        Me.cbMonth.Location = New System.Drawing.Point(84, 0)
        Me.cbMonth.Size = New System.Drawing.Size(96, 22)
        '
        'TabCategory
        '
        Me.TabCategory.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabCategory.Controls.Add(Me.pbPrev)
        Me.TabCategory.Controls.Add(Me.pbNext)
        Me.TabCategory.Controls.Add(Me.panelCat)
        Me.TabCategory.Location = New System.Drawing.Point(0, 0)
        Me.TabCategory.Size = New System.Drawing.Size(240, 226)
        Me.TabCategory.Text = "Category"
        '
        'pbPrev
        '
        Me.pbPrev.Image = CType(resourceManager.GetObject("pbPrev.Image"), System.Drawing.Image)
        Me.pbPrev.Location = New System.Drawing.Point(5, 182)
        Me.pbPrev.Size = New System.Drawing.Size(113, 41)
        '
        'pbNext
        '
        Me.pbNext.Image = CType(resourceManager.GetObject("pbNext.Image"), System.Drawing.Image)
        Me.pbNext.Location = New System.Drawing.Point(123, 182)
        Me.pbNext.Size = New System.Drawing.Size(113, 41)
        '
        'panelCat
        '
        Me.panelCat.BackColor = System.Drawing.Color.Tan
        Me.panelCat.Location = New System.Drawing.Point(0, 0)
        Me.panelCat.Size = New System.Drawing.Size(240, 179)
        '
        'TabAmount
        '
        Me.TabAmount.Controls.Add(Me.cbForeignCurrency)
        Me.TabAmount.Controls.Add(Me.lblForeignCurr)
        Me.TabAmount.Controls.Add(Me.rbForeign)
        Me.TabAmount.Controls.Add(Me.rbLocal)
        Me.TabAmount.Controls.Add(Me.lblAmounts)
        Me.TabAmount.Controls.Add(Me.lblAmountValueForeign)
        Me.TabAmount.Controls.Add(Me.lblCurr)
        Me.TabAmount.Controls.Add(Me.lblAmountValue)
        Me.TabAmount.Location = New System.Drawing.Point(0, 0)
        Me.TabAmount.Size = New System.Drawing.Size(240, 226)
        Me.TabAmount.Text = "Amount"
        '
        'cbForeignCurrency
        '
        Me.cbForeignCurrency.Items.Add("")
        Me.cbForeignCurrency.Items.Add("€")
        Me.cbForeignCurrency.Items.Add("$")
        Me.cbForeignCurrency.Items.Add("£")
        Me.cbForeignCurrency.Items.Add("¥")
        Me.cbForeignCurrency.Location = New System.Drawing.Point(193, 198)
        Me.cbForeignCurrency.Size = New System.Drawing.Size(18, 22)
        Me.cbForeignCurrency.Visible = False
        '
        'lblForeignCurr
        '
        Me.lblForeignCurr.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblForeignCurr.ForeColor = System.Drawing.Color.Red
        Me.lblForeignCurr.Location = New System.Drawing.Point(193, 200)
        Me.lblForeignCurr.Size = New System.Drawing.Size(18, 17)
        Me.lblForeignCurr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'rbForeign
        '
        Me.rbForeign.Location = New System.Drawing.Point(216, 200)
        Me.rbForeign.Size = New System.Drawing.Size(20, 20)
        '
        'rbLocal
        '
        Me.rbLocal.Checked = True
        Me.rbLocal.Location = New System.Drawing.Point(216, 182)
        Me.rbLocal.Size = New System.Drawing.Size(20, 20)
        '
        'lblAmounts
        '
        Me.lblAmounts.Location = New System.Drawing.Point(128, 166)
        Me.lblAmounts.Size = New System.Drawing.Size(89, 16)
        Me.lblAmounts.Text = "Amounts:"
        '
        'lblAmountValueForeign
        '
        Me.lblAmountValueForeign.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAmountValueForeign.ForeColor = System.Drawing.Color.Red
        Me.lblAmountValueForeign.Location = New System.Drawing.Point(128, 200)
        Me.lblAmountValueForeign.Size = New System.Drawing.Size(65, 17)
        Me.lblAmountValueForeign.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurr
        '
        Me.lblCurr.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblCurr.ForeColor = System.Drawing.Color.Red
        Me.lblCurr.Location = New System.Drawing.Point(193, 182)
        Me.lblCurr.Size = New System.Drawing.Size(18, 17)
        Me.lblCurr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAmountValue
        '
        Me.lblAmountValue.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAmountValue.ForeColor = System.Drawing.Color.Red
        Me.lblAmountValue.Location = New System.Drawing.Point(128, 182)
        Me.lblAmountValue.Size = New System.Drawing.Size(65, 17)
        Me.lblAmountValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabInfo
        '
        Me.TabInfo.Controls.Add(Me.cbStatus)
        Me.TabInfo.Controls.Add(Me.lblStatus)
        Me.TabInfo.Controls.Add(Me.lblExpenseType)
        Me.TabInfo.Controls.Add(Me.pbAddlInfoNext)
        Me.TabInfo.Controls.Add(Me.txtAddlInfo)
        Me.TabInfo.Controls.Add(Me.lblAddlInfo)
        Me.TabInfo.Location = New System.Drawing.Point(0, 0)
        Me.TabInfo.Size = New System.Drawing.Size(240, 226)
        Me.TabInfo.Text = "Info"
        '
        'cbStatus
        '
        Me.cbStatus.DisplayMember = "name"
        Me.cbStatus.Location = New System.Drawing.Point(0, 172)
        Me.cbStatus.Size = New System.Drawing.Size(96, 22)
        Me.cbStatus.ValueMember = "value"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(0, 155)
        Me.lblStatus.Size = New System.Drawing.Size(54, 20)
        Me.lblStatus.Text = "Status:"
        '
        'lblExpenseType
        '
        Me.lblExpenseType.Location = New System.Drawing.Point(0, 21)
        Me.lblExpenseType.Size = New System.Drawing.Size(71, 47)
        Me.lblExpenseType.Text = "Expense Type:"
        '
        'pbAddlInfoNext
        '
        Me.pbAddlInfoNext.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.pbAddlInfoNext.Image = CType(resourceManager.GetObject("pbAddlInfoNext.Image"), System.Drawing.Image)
        Me.pbAddlInfoNext.Location = New System.Drawing.Point(169, 183)
        Me.pbAddlInfoNext.Size = New System.Drawing.Size(64, 40)
        '
        'txtAddlInfo
        '
        Me.txtAddlInfo.Location = New System.Drawing.Point(0, 85)
        Me.txtAddlInfo.Multiline = True
        Me.txtAddlInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddlInfo.Size = New System.Drawing.Size(240, 63)
        '
        'lblAddlInfo
        '
        Me.lblAddlInfo.Location = New System.Drawing.Point(0, 68)
        Me.lblAddlInfo.Size = New System.Drawing.Size(226, 20)
        Me.lblAddlInfo.Text = "Additional Information:"
        '
        'TabSummary
        '
        Me.TabSummary.Controls.Add(Me.lblSummaryStatus)
        Me.TabSummary.Controls.Add(Me.lblStatusSummary)
        Me.TabSummary.Controls.Add(Me.lblSummaryAmountOfExpenseForeign)
        Me.TabSummary.Controls.Add(Me.lblSummaryType)
        Me.TabSummary.Controls.Add(Me.pbSummarySave)
        Me.TabSummary.Controls.Add(Me.txtSummaryAddlInfo)
        Me.TabSummary.Controls.Add(Me.lblSummaryPayee)
        Me.TabSummary.Controls.Add(Me.lblSubTitle)
        Me.TabSummary.Controls.Add(Me.lblSummaryAmountOfExpense)
        Me.TabSummary.Controls.Add(Me.lblSummaryCategory)
        Me.TabSummary.Controls.Add(Me.lblSummaryDate)
        Me.TabSummary.Controls.Add(Me.PanelLabel)
        Me.TabSummary.Location = New System.Drawing.Point(0, 0)
        Me.TabSummary.Size = New System.Drawing.Size(240, 226)
        Me.TabSummary.Text = "Summary"
        '
        'lblSummaryStatus
        '
        Me.lblSummaryStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSummaryStatus.ForeColor = System.Drawing.Color.Green
        Me.lblSummaryStatus.Location = New System.Drawing.Point(3, 205)
        Me.lblSummaryStatus.Size = New System.Drawing.Size(100, 20)
        Me.lblSummaryStatus.Text = "Open"
        '
        'lblStatusSummary
        '
        Me.lblStatusSummary.Location = New System.Drawing.Point(3, 185)
        Me.lblStatusSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblStatusSummary.Text = "Status:"
        '
        'lblSummaryAmountOfExpenseForeign
        '
        Me.lblSummaryAmountOfExpenseForeign.Location = New System.Drawing.Point(109, 124)
        Me.lblSummaryAmountOfExpenseForeign.Size = New System.Drawing.Size(131, 20)
        Me.lblSummaryAmountOfExpenseForeign.Text = "2005/12/12"
        '
        'lblSummaryType
        '
        Me.lblSummaryType.Location = New System.Drawing.Point(109, 24)
        Me.lblSummaryType.Size = New System.Drawing.Size(131, 20)
        Me.lblSummaryType.Text = "2005/12/12"
        '
        'pbSummarySave
        '
        Me.pbSummarySave.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.pbSummarySave.Image = CType(resourceManager.GetObject("pbSummarySave.Image"), System.Drawing.Image)
        Me.pbSummarySave.Location = New System.Drawing.Point(169, 183)
        Me.pbSummarySave.Size = New System.Drawing.Size(64, 40)
        '
        'txtSummaryAddlInfo
        '
        Me.txtSummaryAddlInfo.Location = New System.Drawing.Point(102, 144)
        Me.txtSummaryAddlInfo.Multiline = True
        Me.txtSummaryAddlInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSummaryAddlInfo.Size = New System.Drawing.Size(138, 35)
        '
        'lblSummaryPayee
        '
        Me.lblSummaryPayee.Location = New System.Drawing.Point(109, 84)
        Me.lblSummaryPayee.Size = New System.Drawing.Size(131, 20)
        Me.lblSummaryPayee.Text = "2005/12/12"
        '
        'lblSubTitle
        '
        Me.lblSubTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubTitle.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblSubTitle.Location = New System.Drawing.Point(7, 4)
        Me.lblSubTitle.Size = New System.Drawing.Size(226, 20)
        Me.lblSubTitle.Text = "Expense Summary Report"
        '
        'lblSummaryAmountOfExpense
        '
        Me.lblSummaryAmountOfExpense.Location = New System.Drawing.Point(109, 104)
        Me.lblSummaryAmountOfExpense.Size = New System.Drawing.Size(131, 20)
        Me.lblSummaryAmountOfExpense.Text = "2005/12/12"
        '
        'lblSummaryCategory
        '
        Me.lblSummaryCategory.Location = New System.Drawing.Point(109, 64)
        Me.lblSummaryCategory.Size = New System.Drawing.Size(131, 20)
        Me.lblSummaryCategory.Text = "2005/12/12"
        '
        'lblSummaryDate
        '
        Me.lblSummaryDate.Location = New System.Drawing.Point(109, 44)
        Me.lblSummaryDate.Size = New System.Drawing.Size(131, 20)
        Me.lblSummaryDate.Text = "2005/12/12"
        '
        'PanelLabel
        '
        Me.PanelLabel.BackColor = System.Drawing.Color.Tan
        Me.PanelLabel.Controls.Add(Me.lblForeignAmountSummary)
        Me.PanelLabel.Controls.Add(Me.lblTypeSummary)
        Me.PanelLabel.Controls.Add(Me.lblDateSummary)
        Me.PanelLabel.Controls.Add(Me.lblCatSummary)
        Me.PanelLabel.Controls.Add(Me.lblPayeeSummary)
        Me.PanelLabel.Controls.Add(Me.lblAddlInfoSummary)
        Me.PanelLabel.Controls.Add(Me.lblAmountSummary)
        Me.PanelLabel.Location = New System.Drawing.Point(3, 24)
        Me.PanelLabel.Size = New System.Drawing.Size(100, 155)
        '
        'lblForeignAmountSummary
        '
        Me.lblForeignAmountSummary.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblForeignAmountSummary.Location = New System.Drawing.Point(0, 100)
        Me.lblForeignAmountSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblForeignAmountSummary.Text = "Foreign Amount:"
        '
        'lblTypeSummary
        '
        Me.lblTypeSummary.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTypeSummary.Location = New System.Drawing.Point(0, 0)
        Me.lblTypeSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblTypeSummary.Text = "Type:"
        '
        'lblDateSummary
        '
        Me.lblDateSummary.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblDateSummary.Location = New System.Drawing.Point(0, 20)
        Me.lblDateSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblDateSummary.Text = "Date:"
        '
        'lblCatSummary
        '
        Me.lblCatSummary.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblCatSummary.Location = New System.Drawing.Point(0, 40)
        Me.lblCatSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblCatSummary.Text = "Category:"
        '
        'lblPayeeSummary
        '
        Me.lblPayeeSummary.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblPayeeSummary.Location = New System.Drawing.Point(0, 60)
        Me.lblPayeeSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblPayeeSummary.Text = "Payee:"
        '
        'lblAddlInfoSummary
        '
        Me.lblAddlInfoSummary.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblAddlInfoSummary.Location = New System.Drawing.Point(0, 120)
        Me.lblAddlInfoSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblAddlInfoSummary.Text = "Additional Info:"
        '
        'lblAmountSummary
        '
        Me.lblAmountSummary.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblAmountSummary.Location = New System.Drawing.Point(0, 80)
        Me.lblAmountSummary.Size = New System.Drawing.Size(100, 20)
        Me.lblAmountSummary.Text = "Amount:"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 246)
        Me.StatusBar.Size = New System.Drawing.Size(240, 22)
        '
        'ExpenseDetails
        '
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.TabControl)
        Me.Menu = Me.MainMenu
        Me.Text = "Expense Details"

    End Sub

End Class
End Namespace
