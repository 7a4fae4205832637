Imports Quabetor.Classes
Imports Quabetor.Controls
Imports Quabetor.Tools
Imports Quabetor.UI

''' <summary>
''' Drives the expense screen through its tabs, both from the list's menu and on its own, and checks
''' what reaches the month file.
''' </summary>
Public Class ExpenseDetailsTests
    Inherits DataTest

    ''' <summary>
    ''' Each category carries a payee. Picking Taxi fills in Cab Co, as the summary check below
    ''' shows.
    ''' </summary>
    Public Sub New()
        AddCategory("Food", "Shop")
        AddCategory("Taxi", "Cab Co")
    End Sub

    Private Shared Function MonthFile() As String
        Return FileText("data\" & Date.Today.ToString("yyyyMM") & ".xml")
    End Function

    ''' <summary>
    ''' Taps keypad buttons by their ID. IDs include digits, the decimal mark, "Next", "Undo" and
    ''' "Clear".
    ''' </summary>
    Private Shared Sub Keys(ByVal screen As ExpenseDetails, ByVal ParamArray ids() As String)
        For Each id As String In ids
            Tap(screen.TabAmount.Controls.OfType(Of CtrlNumberButton)().First(Function(b) b.ID = id))
        Next
    End Sub

    Private Shared Sub Category(ByVal screen As ExpenseDetails, ByVal name As String)
        ' A category button's ID is the category's name.
        Tap(screen.panelCat.Controls.OfType(Of CtrlCategoryButton)().First(Function(b) b.ID = name))
    End Sub

    <Fact>
    Public Sub AnAddedExpenseLandsInItsMonthFileAndTheList()
        Dim list As New ListExpenses
        list.Show()
        Answering(AddressOf list.mnuNew.PerformClick,
            Sub(f)
                Dim screen As ExpenseDetails = CType(f, ExpenseDetails)
                ' Day buttons carry their date in Value. This picks the first day of the current
                ' month.
                Tap(screen.TabDate.Controls.OfType(Of CtrlDayButton)().First(Function(b) b.Value = New Date(Date.Today.Year, Date.Today.Month, 1)))
                Category(screen, "Taxi")
                ' Typing 12.5 is stored as "12.50", with two decimals.
                Keys(screen, "1", "2", ".", "5")
                screen.rbForeign.Checked = True
                ' Back to local and to foreign again: the picker opens on its blank item this time.
                screen.rbLocal.Focus()
                screen.rbLocal.Checked = True
                screen.rbForeign.Checked = True
                ' Index 1 is the first entry after the blank item.
                screen.cbForeignCurrency.SelectedIndex = 1
                ' With foreign chosen, the keypad types the foreign amount: 8 is saved as "8.00"
                ' while the local amount stays 12.50.
                Keys(screen, "8")
                screen.rbLocal.Checked = True
                Keys(screen, "Next")
                ' Type ID "1" is shown as Business, and status "4" below as Paid.
                Tap(screen.TabInfo.Controls.OfType(Of CtrlTypeButton)().First(Function(b) b.ID = "1"))
                screen.txtAddlInfo.Text = "To the airport"
                screen.cbStatus.SelectedValue = "4"
                Tap(screen.pbAddlInfoNext)
                Assert.Equal("Cab Co", screen.lblSummaryPayee.Text)
                ' Saving closes the screen, and the list reloads its grid, so row 0 read below is
                ' the new expense.
                Tap(screen.pbSummarySave)
            End Sub)

        Dim row As DataRowView = CType(list.dgExpenses.DataSource, DataView)(0)
        Assert.Equal(Date.Today.ToString("yyyyMM") & "01", row("dueDate"))
        Assert.Equal("Taxi", row("category"))
        Assert.Equal("Cab Co", row("payee"))
        Assert.Equal("12.50", row("amount"))
        Assert.Equal("8.00", row("foreign_amount"))
        Assert.Equal("€", row("foreign_currency"))
        Assert.Equal("Business", row("typeVis"))
        Assert.Equal("Paid", row("statusVis"))
        Assert.Equal("To the airport", row("additionalInfo"))
        ' The id begins with the settings' user name, here the default "anonymous", followed by an
        ' underscore.
        Assert.StartsWith("anonymous_", row("id").ToString())
    End Sub

    <Fact>
    Public Sub AnEditedExpenseChangesThatRowAlone()
        AddExpense(Date.Today, "Food", "3.00")
        AddExpense(Date.Today, "Taxi", "9.00")
        AddExpense(New Date(2005, 3, 14), "Hotel", "80.00")
        Dim list As New ListExpenses
        list.Show()
        ' Row 0 of the view sorted by dueDate is the Food expense, as the missing 3.00 below
        ' shows.
        list.dgExpenses.CurrentRowIndex = 0
        Answering(AddressOf list.mnuEdit.PerformClick,
            Sub(f)
                Dim screen As ExpenseDetails = CType(f, ExpenseDetails)
                screen.cbYear.SelectedItem = 2005
                ' Index 2 is March. March 2005 starts on a Tuesday, so the calendar starts on
                ' Sunday 27 February, and button 20 is 27 February plus 20 days, 19 March.
                screen.cbMonth.SelectedIndex = 2
                Tap(screen.TabDate.Controls.OfType(Of CtrlDayButton)()(20))
                ' The tabs run date 0, category 1, amount 2, info 3 and summary 4.
                screen.TabControl.SelectedIndex = 2
                ' Clear empties the amount, and 7 is saved as "7.00".
                Keys(screen, "Clear", "7")
                screen.TabControl.SelectedIndex = 4
                Tap(screen.pbSummarySave)
            End Sub)

        Assert.Contains("<amount>7.00</amount>", MonthFile())
        Assert.Contains("<amount>9.00</amount>", MonthFile())
        Assert.DoesNotContain("<amount>3.00</amount>", MonthFile())
        Assert.Equal(3, Expense.ExpenseCountPerMonth(Date.Today))
        ' The row keeps its place in today's month file even with a March 2005 date. The count
        ' stays 3, the seed plus two, and the March file still holds Hotel.
        Assert.Contains("<dueDate>20050319</dueDate>", MonthFile())
        Assert.Contains("Hotel", FileText("data\200503.xml"))

        list.dgExpenses.CurrentRowIndex = 0
        Answering(AddressOf list.mnuEdit.PerformClick,
            Sub(f)
                Dim screen As ExpenseDetails = CType(f, ExpenseDetails)
                screen.TabControl.SelectedIndex = 2
                Keys(screen, "Clear", "5")
                ' Cancel after changing the amount writes nothing, so 7.00 remains.
                screen.mnuCancel.PerformClick()
            End Sub)
        Assert.Contains("<amount>7.00</amount>", MonthFile())
    End Sub

    <Fact>
    Public Sub NoCategoryOrAFailedWriteKeepsTheScreenOpenAndCancelWritesNothing()
        Dim list As New ListExpenses
        list.Show()
        Dim statusText As String = ""
        Dim opened As List(Of Form) = Answering(AddressOf list.mnuNew.PerformClick,
            Sub(f)
                Dim screen As ExpenseDetails = CType(f, ExpenseDetails)
                ' Saving with nothing chosen keeps the screen open and puts E003 in the status
                ' bar. It shows no message box, which is why only one form is opened.
                Tap(screen.pbSummarySave)
                Assert.True(screen.Visible)
                statusText = screen.StatusBar.Text
                screen.TabControl.SelectedIndex = 1
                Category(screen, "Food")
                Keys(screen, "4")
                ' Cancel after choosing a category and an amount writes nothing; the count of 1 is
                ' the seed row alone.
                screen.mnuCancel.PerformClick()
            End Sub)
        Assert.Single(opened)
        Assert.Equal(Resources.ResourceString("E003"), statusText)
        Assert.Equal(1, Expense.ExpenseCountPerMonth(Date.Today))

        ' The month file can't be written without its folder: a message, and the screen stays open.
        Dim details As New ExpenseDetails
        details.Show()
        details.TabControl.SelectedIndex = 1
        Category(details, "Food")
        details.TabControl.SelectedIndex = 3
        ' With a category and a type chosen, Save gets as far as writing the file.
        Tap(details.TabInfo.Controls.OfType(Of CtrlTypeButton)().First())
        IO.Directory.Delete(Database.DataFolderPath("data"), True)
        ' The single opened form is the message box reporting the failed write.
        Assert.Single(Answering(Sub() Tap(details.pbSummarySave)))
        Assert.True(details.Visible)
        details.mnuCancel.PerformClick()
    End Sub

    <Fact>
    Public Sub TheKeypadKeepsTwoDecimalsAndOneSeparator()
        Dim screen As New ExpenseDetails
        screen.Show()
        Keys(screen, "Undo")
        Assert.Equal("", screen.lblAmountValue.Text)
        ' The second "." is ignored, and so is a third decimal, which gives "1.23".
        Keys(screen, "1", ".", "2", ".", "3", "4")
        Assert.Equal("1.23", screen.lblAmountValue.Text)
        ' Two Undos remove "3" and "2" and leave "1.", and 9 then gives "1.9".
        Keys(screen, "Undo", "Undo", "9")
        Assert.Equal("1.9", screen.lblAmountValue.Text)
        screen.mnuCancel.PerformClick()

        ' Where the decimal mark is a comma, the keypad sends a comma and keeps the same rules.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            screen = New ExpenseDetails
            screen.Show()
            Keys(screen, "1", ",", "2", ",", "3", "4")
            Assert.Equal("1,23", screen.lblAmountValue.Text)
            screen.mnuCancel.PerformClick()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub TheCalendarStartsOnTheSundayOnOrBeforeTheFirst()
        Dim screen As New ExpenseDetails
        screen.Show()
        Dim days As List(Of CtrlDayButton) = screen.TabDate.Controls.OfType(Of CtrlDayButton)().ToList()
        Dim first As New Date(Date.Today.Year, Date.Today.Month, 1)
        ' Sunday is 0 in DayOfWeek, so a month beginning on a Sunday starts on its own first.
        ' February 2005 begins on a Tuesday (2), which gives 30 January.
        Assert.Equal(first.AddDays(-first.DayOfWeek), days(0).Value)
        Assert.Equal(Date.Today.Year.ToString(), screen.cbYear.Text)
        Assert.Equal(Date.Today.Year, screen.cbYear.SelectedItem)

        screen.cbYear.SelectedItem = 2005
        ' July 2005 starts on a Friday: its last days need a sixth week.
        screen.cbMonth.SelectedIndex = 6
        ' The grid starts on 26 June, and its 42nd button, at six weeks of seven, is 6 August.
        Assert.Equal(New Date(2005, 8, 6), days.Last().Value)
        screen.cbMonth.SelectedIndex = 1
        Assert.Equal(New Date(2005, 1, 30), days(0).Value)
        ' Button 10 is 9 February 2005. Tapping a day moves on to tab 1.
        Tap(days(10))
        Assert.Equal(1, screen.TabControl.SelectedIndex)

        screen.TabControl.SelectedIndex = 0
        ' Back on the date tab, the chosen month and the selected day are kept.
        Assert.Equal("2", screen.cbMonth.SelectedValue.ToString())
        Assert.Equal(New Date(2005, 1, 30), days(0).Value)
        Assert.True(days(10).Selected)
        screen.mnuCancel.PerformClick()
    End Sub

End Class
