' The Settings form loads a user name and a registration name and key into text boxes, shows
' whether that name and key pass the license check, and writes each box back to its setting when
' the box loses focus. Focus events turn the soft input panel on and off. Its EnabledChanged
' handler moves the content panel up 39 when the panel opens and back down when it closes. The
' form refuses to close while the user name is blank.
Option Strict On
Imports System.Math
Imports Quabetor.Tools.Configuration

Namespace UI
Partial Public Class Settings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitializeLanguage()
    End Sub

    ''' <summary>
    ''' Every label gets its text from a resource key. lblRegistered starts as Unregistered until
    ''' SetSettings checks the license.
    ''' </summary>
    Private Sub InitializeLanguage()

        Me.Text = Tools.Resources.ResourceString("Settings")

        lblSubTitle.Text = Tools.Resources.ResourceString("ExpenseOrganizerSettings")
        lblUsername.Text = Tools.Resources.ResourceString("Username")
        lblRegistration.Text = Tools.Resources.ResourceString("Registration")
        lblValue.Text = Tools.Resources.ResourceString("Name")
        lblKey.Text = Tools.Resources.ResourceString("Key")
        lblRegistered.Text = Tools.Resources.ResourceString("Unregistered")
        mnuCheckReg.Text = Tools.Resources.ResourceString("CheckReg")


    End Sub

    Private Sub Settings_Closing(ByVal sender As Object _
    , ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing
        ' Moving focus to the form and pumping messages lets the active text box raise LostFocus,
        ' so its text is stored before the check and the write.
        Me.Focus()
        Application.DoEvents()




        ' A blank user name cancels the close, but WriteSettings below still runs either way.
        If Not CheckMandatoryFields() Then
            e.Cancel = True
        End If
        '*************************
        ' write settings
        '*************************
        WriteSettings()

    End Sub

    Private Sub Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetSettings()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SetSettings()
        '*************************
        ' Set Settings
        '*************************

        txtUsername.Text = UserName
        ' Value holds the registration name, which the form labels "Name".
        txtName.Text = Value
        txtKey.Text = Key()

        ' This is the same check as mnuCheckReg_Click, run here on the loaded values.
        If Classes.License.IsLicensed(txtName.Text, txtKey.Text) Then
            lblRegistered.Text = Tools.Resources.ResourceString("Registered")
        Else
            lblRegistered.Text = Tools.Resources.ResourceString("Unregistered")
        End If


    End Sub

    Private Function CheckMandatoryFields() As Boolean
        ' Trim removes surrounding spaces, so "   " gives length 0, fails, and shows message I008.
        If Len(Trim(txtUsername.Text)) = 0 Then
            StatusBar.Text = Tools.Resources.ResourceString("I008")
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub txtUsername_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUsername.GotFocus
        Try
            ' Any error from enabling the input panel is ignored.
            InputPanel.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtUsername_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUsername.LostFocus
        Configuration.UserName = txtUsername.Text

        Try
            InputPanel.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.GotFocus
        Try
            ' Selecting all means new typing replaces the stored name.
            txtName.SelectAll()
            InputPanel.Enabled = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.LostFocus
        Value = txtName.Text

        Try
            InputPanel.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKey.GotFocus
        Try
            InputPanel.Enabled = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtKey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKey.LostFocus
        ' The key is stored as soon as focus leaves, not only on close.
        Key = txtKey.Text

        Try
            InputPanel.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InputPanel_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel.EnabledChanged
        Try
            ' Every enable moves the content up 39 and every disable moves it down 39, so the
            ' offset returns to zero only when the two alternate.
            If InputPanel.Enabled Then
                PanelContent.Top -= 39
            Else
                PanelContent.Top += 39
            End If
        Catch ex As ObjectDisposedException

        End Try
    End Sub

    Private Sub mnuCheckReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCheckReg.Click
        ' The check uses the text currently in the boxes, so it can be tried before the values are
        ' saved.
        If Classes.License.IsLicensed(txtName.Text, txtKey.Text) Then
            lblRegistered.Text = Tools.Resources.ResourceString("Registered")
        Else
            lblRegistered.Text = Tools.Resources.ResourceString("Unregistered")
        End If

    End Sub

End Class
End Namespace
