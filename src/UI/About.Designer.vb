Namespace UI

    Partial Public Class About
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            MyBase.Dispose(disposing)
        End Sub

        Friend WithEvents lblSubTitle As System.Windows.Forms.Label
        Friend WithEvents lblVersionText As System.Windows.Forms.Label
        Friend WithEvents lblVersion As System.Windows.Forms.Label
        Friend WithEvents lblCopyRight As System.Windows.Forms.Label
        Friend WithEvents Panel1 As System.Windows.Forms.Panel
        Friend WithEvents Panel2 As System.Windows.Forms.Panel
        Friend WithEvents Panel3 As System.Windows.Forms.Panel
        Friend WithEvents Panel4 As System.Windows.Forms.Panel
        Friend WithEvents lblSupportText As System.Windows.Forms.Label
        Friend WithEvents Panel5 As System.Windows.Forms.Panel
        Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        Private Sub InitializeComponent()
            Me.MainMenu1 = New System.Windows.Forms.MainMenu
            Me.lblSubTitle = New System.Windows.Forms.Label
            Me.lblVersionText = New System.Windows.Forms.Label
            Me.lblVersion = New System.Windows.Forms.Label
            Me.lblCopyRight = New System.Windows.Forms.Label
            Me.Panel1 = New System.Windows.Forms.Panel
            Me.Panel2 = New System.Windows.Forms.Panel
            Me.Panel3 = New System.Windows.Forms.Panel
            Me.Panel4 = New System.Windows.Forms.Panel
            Me.lblSupportText = New System.Windows.Forms.Label
            Me.Panel5 = New System.Windows.Forms.Panel
            Me.lblSubTitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
            Me.lblSubTitle.Location = New System.Drawing.Point(47, 21)
            Me.lblSubTitle.Size = New System.Drawing.Size(176, 20)
            Me.lblSubTitle.Text = " Expense Organizer"
            Me.lblVersionText.Location = New System.Drawing.Point(118, 64)
            Me.lblVersionText.Size = New System.Drawing.Size(47, 20)
            Me.lblVersionText.Text = "version"
            Me.lblVersion.Location = New System.Drawing.Point(164, 64)
            Me.lblVersion.Size = New System.Drawing.Size(69, 20)
            Me.lblVersion.Text = "1.0"
            Me.lblCopyRight.Location = New System.Drawing.Point(98, 107)
            Me.lblCopyRight.Size = New System.Drawing.Size(140, 20)
            Me.lblCopyRight.Text = "© 2005 by Northwind.example"
            Me.Panel1.BackColor = System.Drawing.Color.SteelBlue
            Me.Panel1.Location = New System.Drawing.Point(10, 61)
            Me.Panel1.Size = New System.Drawing.Size(59, 53)
            Me.Panel2.BackColor = System.Drawing.Color.Crimson
            Me.Panel2.Location = New System.Drawing.Point(47, 47)
            Me.Panel2.Size = New System.Drawing.Size(59, 53)
            Me.Panel3.BackColor = System.Drawing.Color.Teal
            Me.Panel3.Location = New System.Drawing.Point(32, 80)
            Me.Panel3.Size = New System.Drawing.Size(59, 53)
            Me.Panel4.BackColor = System.Drawing.Color.Tan
            Me.Panel4.Controls.Add(Me.lblSupportText)
            Me.Panel4.Location = New System.Drawing.Point(0, 168)
            Me.Panel4.Size = New System.Drawing.Size(240, 100)
            Me.lblSupportText.Location = New System.Drawing.Point(13, 13)
            Me.lblSupportText.Size = New System.Drawing.Size(211, 87)
            Me.lblSupportText.Text = "For Support please use the forums at http://www.northwind.example or drop an email to support@northwind.example. "
            Me.lblSupportText.TextAlign = System.Drawing.ContentAlignment.TopCenter
            Me.Panel5.BackColor = System.Drawing.Color.BurlyWood
            Me.Panel5.Location = New System.Drawing.Point(0, 168)
            Me.Panel5.Size = New System.Drawing.Size(239, 10)
            Me.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
            Me.ClientSize = New System.Drawing.Size(240, 268)
            Me.Controls.Add(Me.Panel5)
            Me.Controls.Add(Me.Panel4)
            Me.Controls.Add(Me.Panel3)
            Me.Controls.Add(Me.Panel2)
            Me.Controls.Add(Me.Panel1)
            Me.Controls.Add(Me.lblCopyRight)
            Me.Controls.Add(Me.lblVersion)
            Me.Controls.Add(Me.lblVersionText)
            Me.Controls.Add(Me.lblSubTitle)
            Me.Menu = Me.MainMenu1
            Me.Text = "About"

        End Sub

    End Class
End Namespace
