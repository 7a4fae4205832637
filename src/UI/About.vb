' Shows the about dialog: the constructor fills its labels from localized resource strings right
' after the designer setup, and the Load handler sets the version label from
' Utils.AssemblyVersion.
Imports System.Windows.Forms
Imports Quabetor.Tools

Namespace UI

    Public Class About

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call
            InitializeLanguage()
        End Sub

        Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' AssemblyVersion reports the version of the assembly that calls it, which here is the
            ' assembly containing this form.
            lblVersion.Text = Quabetor.Tools.Utils.AssemblyVersion
        End Sub


        Private Sub InitializeLanguage()
            Me.Text = Quabetor.Tools.Resources.ResourceString("About")
            lblSubTitle.Text = Quabetor.Tools.Resources.ResourceString("ApplicationTitle")
            lblVersionText.Text = Quabetor.Tools.Resources.ResourceString("Version")
            lblCopyRight.Text = Quabetor.Tools.Resources.ResourceString("Copyright")
            lblSupportText.Text = Quabetor.Tools.Resources.ResourceString("I004")
        End Sub
    End Class
End Namespace
