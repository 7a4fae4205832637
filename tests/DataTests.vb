Imports System.IO
Imports Quabetor.Classes
Imports Quabetor.Tools

''' <summary>
''' Checks the file store: the month files and their seed row, the list of month labels, and the
''' lookup files.
''' </summary>
Public Class DatabaseTests
    Inherits DataTest

    <Fact>
    Public Sub MonthFileIsMadeWithItsSeedRow()
        Dim path As String = ""
        ' The path comes back through the ByRef argument. Any day maps to its month's file, so the
        ' 14th still gives 200503.xml.
        Assert.True(Database.DatabaseExistOrCreate(New Date(2005, 3, 14), path))
        Assert.EndsWith("\data\200503.xml", path)
        ' A new month file holds one row, the seed row, so counts include it. One added expense
        ' makes the count 2, as the tests below show.
        Assert.Equal(1, Expense.ExpenseCountPerMonth(New Date(2005, 3, 1)))
        Assert.Contains("<category>DO-NOT-REMOVE</category>", FileText("data\200503.xml"))
    End Sub

    <Fact>
    Public Sub MonthLabelsComeInDateOrder()
        ' The dates are created out of order, so the assertion below shows that the labels come
        ' sorted by date, not by creation order.
        For Each d As Date In New Date() {New Date(2006, 1, 5), New Date(2005, 12, 1), New Date(2005, 3, 9)}
            Database.DatabaseExistOrCreate(d, "")
        Next
        Assert.Equal(New Object() {"2005-03", "2005-12", "2006-01"}, Database.GetAllDatabases().ToArray())
    End Sub

    <Fact>
    Public Sub LookupFilesHoldThePlaceholderAndAreKept()
        Assert.Contains("<name>DO-NOT-REMOVE</name>", FileText("lookup\categories.xml"))
        ' The payee placeholder keeps a one-space address, which is why xml:space is set to
        ' preserve it.
        Assert.Contains("<address xml:space=""preserve""> </address>", FileText("lookup\payees.xml"))
        ' The file is overwritten with text that is not the lookup format. The check then returns
        ' True and leaves that text in place.
        File.WriteAllText(Database.DBCategoryPath, "kept")
        Assert.True(Database.CheckCategoriesDatabaseOrCreate())
        Assert.Equal("kept", FileText("lookup\categories.xml"))
    End Sub

End Class

Public Class ExpenseTests
    Inherits DataTest

    Private ReadOnly _march As New Date(2005, 3, 1)

    <Fact>
    Public Sub ViewLeavesOutTheSeedRowAndTakesAQuoteInTheFilter()
        Dim expense As New Expense
        ' The apostrophe in this category is used later to show that the view's filter accepts a
        ' quote.
        AddExpense(_march, "Bob's", "12.50")
        AddExpense(_march, "Food", "3.00")
        ' The view hides the seed row and leaves 2 rows. Sorted by amountVis, 3.00 comes before
        ' 12.50, so Food is row 0.
        Dim all As DataView = expense.ExpensesView(_march, "amountVis", "all", "")
        Assert.Equal(2, all.Count)
        Assert.Equal("Food", all(0)("category"))
        ' typeVis and statusVis are the names worked out from the stored ids. The expenses added
        ' here show as Private and Closed.
        Assert.Equal("Private", all(0)("typeVis"))
        Assert.Equal("Closed", all(0)("statusVis"))
        Dim quoted As DataView = expense.ExpensesView(_march, "dueDate", "category", "Bob's")
        Assert.Equal(1, quoted.Count)
        Assert.Equal(12.5, CDbl(quoted(0)("amountVis")))
    End Sub

    <Fact>
    Public Sub ReadingFailsOnAnAmountThatIsNoNumber()
        AddExpense(_march, "Food", "twelve")
        ' An amount that is not a number makes ReadExpenses return False rather than throw.
        Assert.False(New Expense().ReadExpenses(_march))
    End Sub

    <Fact>
    Public Sub AddChangeAndRemoveWriteTheMonthFile()
        Dim expense As New Expense
        Assert.True(AddExpense(_march, "Food", "3.00"))
        Assert.Equal(2, Expense.ExpenseCountPerMonth(_march))

        ' The row comes from this Expense object's own table, so Change can write it back.
        Dim row As DataRow = expense.ExpensesView(_march, "dueDate", "all", "")(0).Row
        row("amount") = "4.00"
        Assert.True(expense.Change(_march, row))
        Assert.Contains("<amount>4.00</amount>", FileText("data\200503.xml"))
        ' The worked-out column amountVis is not stored in the file.
        Assert.DoesNotContain("amountVis", FileText("data\200503.xml"))

        Assert.True(expense.Remove(_march, expense.ExpensesView(_march, "dueDate", "all", "")(0).Row))
        Assert.Equal(1, Expense.ExpenseCountPerMonth(_march))
    End Sub

End Class

Public Class UtilsTests

    <Fact>
    Public Sub NamesOfTypesAndStatusesByTheirId()
        ' The ids are strings, and an id with no name gives "".
        Assert.Equal("Private", Utils.CategoryByID("0"))
        Assert.Equal("Business", Utils.CategoryByID("1"))
        Assert.Equal("", Utils.CategoryByID("2"))
        Assert.Equal("Open", Utils.StatusByID("0"))
        Assert.Equal("Paid", Utils.StatusByID("4"))
        Assert.Equal("", Utils.StatusByID("5"))
    End Sub

    <Fact>
    Public Sub DateStringFromTheStoredDate()
        Assert.Equal("03-14", Utils.CreateDateStringFromSystemDate("20050314"))
        ' An impossible date, 30 February, makes the conversion throw.
        Assert.ThrowsAny(Of Exception)(Function() Utils.CreateDateStringFromSystemDate("20050230"))
    End Sub

End Class

Public Class ConfigurationTests
    Inherits DataTest

    Public Sub New()
        ' Tests passing False create the lookup folder themselves or run Prepare before using it.
        MyBase.New(False)
    End Sub

    <Fact>
    Public Sub SettingsAreMadeWrittenAndReadBack()
        Database.CheckDataFolderOrCreate("lookup")
        ' With no settings file yet, ReadSettings returns False. CreateSettings then writes
        ' defaults, including the user "anonymous".
        Assert.False(Configuration.ReadSettings())
        Assert.True(Configuration.CreateSettings())
        Assert.Equal("anonymous", Configuration.UserName)
        Configuration.UserName = "ann"
        Configuration.Key = "k-1"
        Assert.True(Configuration.WriteSettings())
        ' This in-memory change is undone by the next ReadSettings, which shows that it reads from
        ' the file.
        Configuration.UserName = "changed in memory"
        Assert.True(Configuration.ReadSettings())
        Assert.Equal("ann", Configuration.UserName)
        Assert.Equal("k-1", Configuration.Key)
        ' Value was never set, and it reads back as "".
        Assert.Equal("", Configuration.Value)
    End Sub

End Class

Public Class LookupTests
    Inherits DataTest

    <Fact>
    Public Sub CategoriesAreAddedChangedAndRemoved()
        Dim category As New Category
        ' A fresh store holds only the placeholder category, so no category counts as existing.
        Assert.False(category.CheckIfCategoriesExist())
        Dim row As DataRow = category.Categories.NewRow()
        row("name") = "Food"
        row("payee") = "Shop"
        Assert.True(category.Add(row))
        Assert.True(category.CheckIfCategoriesExist())

        row = category.CategoriesView()(0).Row
        row("name") = "Meals"
        Assert.True(category.Change(row))
        ' A new Category object rereads the file, which shows that Change wrote it.
        Assert.Equal("Meals", New Category().CategoriesView()(0)("name"))

        Assert.True(category.Remove(category.CategoriesView()(0).Row))
        Assert.False(New Category().CheckIfCategoriesExist())
    End Sub

    <Fact>
    Public Sub PayeesAreAddedChangedAndRemoved()
        Dim payee As New Payee
        payee.ReadPayees()
        Dim row As DataRow = payee.Payees.NewRow()
        row("name") = "Shop"
        row("address") = "Main Street"
        Assert.True(payee.Add(row))
        ' The table holds the placeholder plus Shop, so Rows(1) is Shop.
        Assert.Equal(2, payee.Payees.Rows.Count)

        payee.Payees.Rows(1)("address") = "High Street"
        Assert.True(payee.Change(payee.Payees.Rows(1)))
        Assert.Contains("<address>High Street</address>", FileText("lookup\payees.xml"))

        Assert.True(payee.Remove(payee.Payees.Rows(1)))
        Assert.DoesNotContain("Shop", FileText("lookup\payees.xml"))
        ' A row from an unrelated, empty table lacks the payee columns, and Add returns False.
        Assert.False(payee.Add(New DataTable().NewRow()))
    End Sub

End Class
