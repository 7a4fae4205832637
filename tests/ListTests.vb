Imports System.IO
Imports Quabetor.Classes
Imports Quabetor.Tools
Imports Quabetor.UI

Public Class StartTests
    Inherits DataTest

    Public Sub New()
        MyBase.New(False)
    End Sub

    <Fact>
    Public Sub StartMakesTheFoldersLookupFilesAndSettingsAndKeepsThem()
        ' Prepare runs twice. The second run keeps the category and the user name written between
        ' the two runs.
        Quabetor.Main.Prepare()
        Assert.True(Directory.Exists(Database.DataFolderPath("data")))
        Assert.True(File.Exists(Database.DBPayeePath))
        ' The settings live in lookup\config.xml, with the default user anonymous.
        Assert.Contains("<user>anonymous</user>", FileText("lookup\config.xml"))
        AddCategory("Food", "")
        Configuration.UserName = "ann"
        Configuration.WriteSettings()

        Quabetor.Main.Prepare()
        Assert.True(New Category().CheckIfCategoriesExist())
        Assert.Equal("ann", Configuration.UserName)
    End Sub

End Class

Public Class ListTests
    Inherits DataTest

    <Fact>
    Public Sub TheListShowsAMonthAndDeletesATappedRow()
        AddExpense(Date.Today, "Food", "3.00")
        AddExpense(Date.Today, "Taxi", "9.00")
        AddExpense(New Date(2005, 3, 14), "Hotel", "80.00")
        Dim list As New ListExpenses
        list.Show()
        ' The list opens on the current month.
        Assert.Equal(Date.Today.ToString("yyyy-MM"), list.cbMonth.Text)
        ' Only today's two expenses show: the seed row is hidden and the March 2005 expense is in
        ' another file.
        Assert.Equal(2, CType(list.dgExpenses.DataSource, DataView).Count)
        ' Column 4 is the type and column 5 the status.
        Assert.Equal("Private", list.dgExpenses(0, 4))
        Assert.Equal("Closed", list.dgExpenses(0, 5))

        ' Selecting an entry raises SelectedIndexChanged, which loads March 2005; column 1 holds
        ' the category.
        list.cbMonth.SelectedItem = "2005-03"
        Assert.Equal("Hotel", list.dgExpenses(0, 1))
        list.cbMonth.SelectedItem = Date.Today.ToString("yyyy-MM")

        ' A tap on a row opens its menu, which holds the test up under Mono: the row is chosen as the tap does.
        list.dgExpenses.CurrentRowIndex = 1
        ' Row 1 of the view is Taxi. Removing it leaves the seed row and Food in the file, a count
        ' of 2.
        list.mnuRemove.PerformClick()
        Assert.Equal(2, Expense.ExpenseCountPerMonth(Date.Today))
        Assert.DoesNotContain("Taxi", FileText("data\" & Date.Today.ToString("yyyyMM") & ".xml"))
        Assert.Equal(1, CType(list.dgExpenses.DataSource, DataView).Count)
        list.Close()
    End Sub

    <Fact>
    Public Sub NewWithoutACategoryOpensTheCategoriesInstead()
        Dim list As New ListExpenses
        list.Show()
        ' The two forms are the I005 message box and then the categories screen.
        Dim opened As List(Of Form) = Answering(Sub() list.mnuNew.PerformClick())
        Assert.Equal(2, opened.Count)
        Assert.IsType(Of MgtCategories)(opened(1))
        list.Close()
    End Sub

    <Fact>
    Public Sub EveryScreenOpensFromTheMenuWithItsTexts()
        AddCategory("Food", "Shop")
        Dim list As New ListExpenses
        list.Show()
        Dim titles As New List(Of String)
        For Each item As MenuItem In New MenuItem() {list.mnuNew, list.mnuCategories, list.mnuPayees, list.mnuReport, list.mnuSettings, list.mnuAbout}
            ' The category added above makes New open the expense screen, which is closed here
            ' with its own Cancel.
            For Each screen As Form In Answering(AddressOf item.PerformClick, Sub(f) If TypeOf f Is ExpenseDetails Then CType(f, ExpenseDetails).mnuCancel.PerformClick())
                titles.Add(screen.Text)
            Next
        Next
        ' The payees and categories screens share the title "Maintenance".
        Assert.Equal(New String() {"Expense Details", "Maintenance", "Maintenance", "Categories Overview", "Settings", "About"}, titles.ToArray())
        Assert.Equal("Expenses", list.lblListExpenses.Text)
        list.mnuExit.PerformClick()
        ' Exit closes the form, and closing a form shown with Show disposes it.
        Assert.True(list.IsDisposed)
    End Sub

End Class
