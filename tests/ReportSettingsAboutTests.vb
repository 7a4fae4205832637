Imports System.Reflection
Imports Quabetor.Classes
Imports Quabetor.Controls
Imports Quabetor.Tools
Imports Quabetor.UI

Public Class ReportTests
    Inherits DataTest

    Public Sub New()
        AddCategory("Food", "Shop")
        AddCategory("Books", "")
        AddExpense(New Date(2005, 3, 14), "Food", "80.00")
        AddExpense(New Date(2005, 4, 2), "Food", "40.00")
        AddExpense(New Date(2005, 4, 5), "Taxi", "9.00")
    End Sub

    <Fact>
    Public Sub TheChartHasAPointForEachExpenseOfTheCategoryAndMonths()
        Dim report As New ReportCatOverview
        report.FromMonth = "2005-04"
        report.ToMonth = "2005-04"
        report.Show()
        Dim graph As CtrlGraphCategories = report.Controls.OfType(Of CtrlGraphCategories)().Single()
        Assert.Equal("2005-04", report.cbFromMonth.Text)
        ' Books is shown before any choice is made, and Books has no expenses, so the graph starts
        ' empty.
        Assert.Equal("Books", report.cbCategory.Text)
        Assert.Empty(graph.GraphData)

        ' Choosing Food redraws at once, and the Taxi expense of April 5 never appears because
        ' only Food is selected.
        report.cbCategory.SelectedValue = "Food"
        Assert.Equal("04-02", graph.GraphData.Single().xLabel)

        report.cbFromMonth.SelectedItem = "2005-03"
        Assert.Equal(New String() {"03-14", "04-02"}, graph.GraphData.Select(Function(d) d.xLabel).ToArray())
        ' With 8 a unit of 10 pixels, 80.00 stands 100 pixels above the axis, 20 pixels above the bottom.
        Assert.Equal(New Point(87, 120), graph.GraphData(0).coord)
        ' Worked number: 40.00 at ratio 8 is 50 pixels, and 220 minus 50 gives 170.
        Assert.Equal(New Point(154, 170), graph.GraphData(1).coord)
        ' DataSource must hold the same points, in the same order, as GraphData's coordinates.
        Assert.Equal(graph.GraphData.Select(Function(d) d.coord).ToArray(), graph.DataSource)

        report.cbRatio.SelectedItem = "20"
        Assert.Equal(20, graph.PixelAmountRatio)
        ' Worked number: at ratio 20, 80.00 is 40 pixels, and 220 minus 40 gives 180.
        Assert.Equal(New Point(87, 180), graph.GraphData(0).coord)

        ' The first scale line, 10 pixels above the axis at 220, is labelled one step: 20.
        Dim drawn As New Bitmap(graph.Width, graph.Height)
        Dim expected As New Bitmap(graph.Width, graph.Height)
        Using g As Graphics = Graphics.FromImage(drawn)
            ' OnPaint is protected, so reflection runs it with a Graphics over the bitmap rather
            ' than the screen.
            GetType(Control).GetMethod("OnPaint", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(graph, New Object() {New PaintEventArgs(g, graph.ClientRectangle)})
        End Using
        Using g As Graphics = Graphics.FromImage(expected), font As New Font("Tahoma", 5.0!)
            g.Clear(Color.Beige)
            ' The label is right-aligned to end at x 17, with its top at 210.
            g.DrawString("20", font, Brushes.Black, 17 - g.MeasureString("20", font).Width, 210)
        End Using
        ' Only the strip around that label is compared, so other drawing on the graph does not
        ' affect this check.
        For x As Integer = 0 To 14
            For y As Integer = 211 To 218
                Assert.Equal(expected.GetPixel(x, y), drawn.GetPixel(x, y))
            Next
        Next
        report.Close()
    End Sub

End Class

Public Class SettingsTests
    Inherits DataTest

    <Fact>
    Public Sub SettingsAreShownAndWrittenBackAndRegistrationIsRefused()
        ' These values are written before the screen opens, so the screen has to read them back
        ' from storage.
        Configuration.Value = "Ann Smith"
        Configuration.Key = "K-1"
        Configuration.WriteSettings()
        Dim screen As New Settings
        screen.Show()
        Assert.Equal("anonymous", screen.txtUsername.Text)
        Assert.Equal("Ann Smith", screen.txtName.Text)
        Assert.Equal("K-1", screen.txtKey.Text)
        Assert.Equal("Unregistered", screen.lblRegistered.Text)
        screen.mnuCheckReg.PerformClick()
        Assert.Equal("Unregistered", screen.lblRegistered.Text)
        ' Key K-1 does not register, either on the screen or in License.
        Assert.False(License.IsRegistered)

        screen.txtUsername.Focus()
        screen.txtUsername.Text = " "
        screen.Close()
        ' A blank username stops Close, so the form stays open and reports the I008 resource
        ' message.
        Assert.True(screen.Visible)
        Assert.Equal(Resources.ResourceString("I008"), screen.StatusBar.Text)

        screen.txtUsername.Focus()
        screen.txtUsername.Text = "ann"
        screen.Close()
        ' A valid username lets Close finish, and the user and the key are both written to
        ' config.xml.
        Assert.True(screen.IsDisposed)
        Assert.Contains("<user>ann</user>", FileText("lookup\config.xml"))
        Assert.Contains("<key>K-1</key>", FileText("lookup\config.xml"))
    End Sub

End Class

''' <summary>
''' This class does not inherit DataTest, so its test runs without clearing the data folder or
''' starting the program.
''' </summary>
Public Class AboutTests

    <Fact>
    Public Sub AboutShowsTitleVersionCopyrightAndSupport()
        Dim screen As New About
        screen.Show()
        Assert.Equal("Expense Organizer", screen.lblSubTitle.Text)
        Assert.Equal(GetType(About).Assembly.GetName().Version.ToString(), screen.lblVersion.Text)
        Assert.Equal(Resources.ResourceString("Copyright"), screen.lblCopyRight.Text)
        Assert.StartsWith("For Support", screen.lblSupportText.Text)
        screen.Close()
    End Sub

End Class
