Namespace UI
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)


    End Sub

    Friend WithEvents lblSubTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents InputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents lblRegistration As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents lblRegistered As System.Windows.Forms.Label
    Friend WithEvents PanelContent As System.Windows.Forms.Panel
    Friend WithEvents mnuCheckReg As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.MainMenu = New System.Windows.Forms.MainMenu()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSubTitle = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.InputPanel = New Microsoft.WindowsCE.Forms.InputPanel()
        Me.lblRegistration = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblKey = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.lblRegistered = New System.Windows.Forms.Label()
        Me.PanelContent = New System.Windows.Forms.Panel()
        Me.mnuCheckReg = New System.Windows.Forms.MenuItem()
        Me.MainMenu.MenuItems.Add(Me.mnuCheckReg)
        Me.Panel3.BackColor = System.Drawing.Color.Teal
        Me.Panel3.Location = New System.Drawing.Point(26, 41)
        Me.Panel3.Size = New System.Drawing.Size(59, 53)
        Me.Panel2.BackColor = System.Drawing.Color.Crimson
        Me.Panel2.Location = New System.Drawing.Point(41, 8)
        Me.Panel2.Size = New System.Drawing.Size(59, 53)
        Me.Panel1.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel1.Location = New System.Drawing.Point(4, 22)
        Me.Panel1.Size = New System.Drawing.Size(59, 53)
        Me.lblSubTitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubTitle.Location = New System.Drawing.Point(106, 22)
        Me.lblSubTitle.Size = New System.Drawing.Size(131, 64)
        Me.lblSubTitle.Text = " Expense Organizer Settings"
        Me.lblSubTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUsername.Location = New System.Drawing.Point(4, 11)
        Me.lblUsername.Size = New System.Drawing.Size(88, 17)
        Me.lblUsername.Text = "Username:"
        Me.txtUsername.Location = New System.Drawing.Point(93, 7)
        Me.txtUsername.Size = New System.Drawing.Size(135, 21)
        Me.Panel5.BackColor = System.Drawing.Color.BurlyWood
        Me.Panel5.Location = New System.Drawing.Point(0, 99)
        Me.Panel5.Size = New System.Drawing.Size(244, 10)
        Me.StatusBar.Location = New System.Drawing.Point(0, 246)
        Me.StatusBar.Size = New System.Drawing.Size(240, 22)
        Me.lblRegistration.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRegistration.Location = New System.Drawing.Point(4, 47)
        Me.lblRegistration.Size = New System.Drawing.Size(84, 20)
        Me.lblRegistration.Text = "Registration"
        Me.lblValue.Location = New System.Drawing.Point(4, 68)
        Me.lblValue.Size = New System.Drawing.Size(84, 20)
        Me.lblValue.Text = "Name:"
        Me.lblKey.Location = New System.Drawing.Point(4, 88)
        Me.lblKey.Size = New System.Drawing.Size(81, 20)
        Me.lblKey.Text = "Key:"
        Me.txtName.Location = New System.Drawing.Point(93, 67)
        Me.txtName.Size = New System.Drawing.Size(135, 21)
        Me.txtKey.Location = New System.Drawing.Point(93, 87)
        Me.txtKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtKey.Size = New System.Drawing.Size(135, 21)
        Me.lblRegistered.ForeColor = System.Drawing.Color.Red
        Me.lblRegistered.Location = New System.Drawing.Point(93, 47)
        Me.lblRegistered.Size = New System.Drawing.Size(135, 20)
        Me.lblRegistered.Text = "unregistered"
        Me.lblRegistered.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.PanelContent.Controls.Add(Me.lblUsername)
        Me.PanelContent.Controls.Add(Me.lblRegistered)
        Me.PanelContent.Controls.Add(Me.txtUsername)
        Me.PanelContent.Controls.Add(Me.txtKey)
        Me.PanelContent.Controls.Add(Me.lblRegistration)
        Me.PanelContent.Controls.Add(Me.txtName)
        Me.PanelContent.Controls.Add(Me.lblValue)
        Me.PanelContent.Controls.Add(Me.lblKey)
        Me.PanelContent.Location = New System.Drawing.Point(0, 120)
        Me.PanelContent.Size = New System.Drawing.Size(244, 120)
        Me.mnuCheckReg.Text = "Check Registration Code"
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.PanelContent)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblSubTitle)
        Me.Menu = Me.MainMenu
        Me.Text = "Settings"

    End Sub

End Class
End Namespace
