Namespace UI

Partial Public Class ReportCatOverview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.cbRatio = New System.Windows.Forms.ComboBox
        Me.lblResolution = New System.Windows.Forms.Label
        Me.cbFromMonth = New System.Windows.Forms.ComboBox
        Me.cbToMonth = New System.Windows.Forms.ComboBox
        Me.cbCategory = New System.Windows.Forms.ComboBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblCategory = New System.Windows.Forms.Label
        '
        'cbRatio
        '
        Me.cbRatio.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.cbRatio.Items.Add("1")
        Me.cbRatio.Items.Add("2")
        Me.cbRatio.Items.Add("3")
        Me.cbRatio.Items.Add("4")
        Me.cbRatio.Items.Add("5")
        Me.cbRatio.Items.Add("6")
        Me.cbRatio.Items.Add("7")
        Me.cbRatio.Items.Add("8")
        Me.cbRatio.Items.Add("9")
        Me.cbRatio.Items.Add("10")
        Me.cbRatio.Items.Add("20")
        Me.cbRatio.Items.Add("30")
        Me.cbRatio.Items.Add("40")
        Me.cbRatio.Items.Add("50")
        Me.cbRatio.Items.Add("60")
        Me.cbRatio.Items.Add("70")
        Me.cbRatio.Items.Add("80")
        Me.cbRatio.Items.Add("90")
        Me.cbRatio.Items.Add("100")
        Me.cbRatio.Items.Add("110")
        Me.cbRatio.Items.Add("120")
        Me.cbRatio.Items.Add("130")
        Me.cbRatio.Items.Add("140")
        Me.cbRatio.Items.Add("150")
        Me.cbRatio.Items.Add("200")
        Me.cbRatio.Items.Add("250")
        Me.cbRatio.Items.Add("300")
        Me.cbRatio.Items.Add("400")
        Me.cbRatio.Items.Add("500")
        Me.cbRatio.Items.Add("600")
        Me.cbRatio.Items.Add("700")
        Me.cbRatio.Items.Add("800")
        Me.cbRatio.Items.Add("900")
        Me.cbRatio.Items.Add("1000")
        Me.cbRatio.Items.Add("1100")
        Me.cbRatio.Items.Add("1200")
        Me.cbRatio.Items.Add("1300")
        Me.cbRatio.Items.Add("1400")
        Me.cbRatio.Items.Add("1500")
        Me.cbRatio.Items.Add("1600")
        Me.cbRatio.Items.Add("1700")
        Me.cbRatio.Items.Add("1800")
        Me.cbRatio.Items.Add("1900")
        Me.cbRatio.Items.Add("2000")
        Me.cbRatio.Items.Add("2500")
        Me.cbRatio.Items.Add("3000")
        Me.cbRatio.Items.Add("3500")
        Me.cbRatio.Items.Add("4000")
        Me.cbRatio.Items.Add("4500")
        Me.cbRatio.Items.Add("5000")
        Me.cbRatio.Items.Add("6000")
        Me.cbRatio.Items.Add("7000")
        Me.cbRatio.Items.Add("8000")
        Me.cbRatio.Items.Add("9000")
        Me.cbRatio.Items.Add("10000")
        Me.cbRatio.Location = New System.Drawing.Point(200, 13)
        Me.cbRatio.Size = New System.Drawing.Size(40, 19)
        '
        'lblResolution
        '
        Me.lblResolution.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblResolution.Location = New System.Drawing.Point(200, 0)
        Me.lblResolution.Size = New System.Drawing.Size(35, 20)
        Me.lblResolution.Text = "Res.:"
        '
        'cbFromMonth
        '
        Me.cbFromMonth.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.cbFromMonth.Location = New System.Drawing.Point(0, 13)
        Me.cbFromMonth.Size = New System.Drawing.Size(63, 19)
        '
        'cbToMonth
        '
        Me.cbToMonth.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.cbToMonth.Location = New System.Drawing.Point(62, 13)
        Me.cbToMonth.Size = New System.Drawing.Size(63, 19)
        '
        'cbCategory
        '
        Me.cbCategory.DisplayMember = "name"
        Me.cbCategory.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.cbCategory.Location = New System.Drawing.Point(124, 13)
        Me.cbCategory.Size = New System.Drawing.Size(77, 19)
        Me.cbCategory.ValueMember = "name"
        '
        'lblFrom
        '
        Me.lblFrom.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblFrom.Location = New System.Drawing.Point(0, 0)
        Me.lblFrom.Size = New System.Drawing.Size(35, 20)
        Me.lblFrom.Text = "From:"
        '
        'lblTo
        '
        Me.lblTo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblTo.Location = New System.Drawing.Point(62, 0)
        Me.lblTo.Size = New System.Drawing.Size(35, 20)
        Me.lblTo.Text = "To:"
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblCategory.Location = New System.Drawing.Point(124, 0)
        Me.lblCategory.Size = New System.Drawing.Size(70, 20)
        Me.lblCategory.Text = "Category:"
        '
        'ReportCatOverview
        '
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.cbRatio)
        Me.Controls.Add(Me.cbCategory)
        Me.Controls.Add(Me.cbToMonth)
        Me.Controls.Add(Me.cbFromMonth)
        Me.Controls.Add(Me.lblResolution)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Menu = Me.MainMenu
        Me.Text = "ReportCatOverview"

    End Sub

    Friend WithEvents cbRatio As System.Windows.Forms.ComboBox
    Friend WithEvents lblResolution As System.Windows.Forms.Label
    Friend WithEvents cbFromMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cbToMonth As System.Windows.Forms.ComboBox
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents cbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label

End Class

End Namespace
