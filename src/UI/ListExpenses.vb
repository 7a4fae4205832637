Imports Quabetor.Classes
Imports Quabetor.Tools

Namespace UI
''' <summary>
''' The main screen: it shows one month's expenses in a grid and lets the user pick another month.
''' Its menu opens the other screens as modal dialogs, and the grid is reloaded after each one
''' closes.
''' </summary>
Public Class ListExpenses

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, because it sets text on controls created there.
        InitializeLanguage()

    End Sub

    'Declarations
    Dim _expenses As New Classes.Expense
    ''' <summary>
    ''' The shown month, opened on the current one. The picker lists it as GetAllDatabases names
    ''' the month files, for example "2005-03".
    ''' </summary>
    Dim _month As Date = New Date(DateTime.Now.Year, DateTime.Now.Month, 1)
    ''' <summary>
    ''' Set while UpdateExpenseGrid refills the month picker. Without it, the SelectedIndexChanged
    ''' events that the refill raises would parse a month and call UpdateExpenseGrid again from
    ''' inside itself.
    ''' </summary>
    Dim _fillingMonths As Boolean = False

    ''' <summary>
    ''' Runs on load, after a month is picked, after any dialog closes and after a removal. It
    ''' rebuilds both the grid and the month picker.
    ''' </summary>
    Public Sub UpdateExpenseGrid()

        ' Reading the month makes its file, so the picker filled next always holds it.
        dgExpenses.DataSource() = _expenses.ExpensesView(_month, "dueDate", "all", "")

        ' Both the DataSource and the SelectedItem assignments below can raise
        ' SelectedIndexChanged. The flag makes the handler ignore them.
        _fillingMonths = True
        cbMonth.DataSource = Database.GetAllDatabases()
        ' The string built here must equal one of the picker's entries for the selection to take.
        ' For March 2005 it gives "2005-03".
        cbMonth.SelectedItem = _month.ToString("yyyy-MM")
        _fillingMonths = False
    End Sub

    ''' <summary>
    ''' Each text is looked up in the resource table by its key. Key "I005" elsewhere in this class
    ''' is a message id looked up the same way.
    ''' </summary>
    Private Sub InitializeLanguage()
        Me.Text = Resources.ResourceString("ApplicationTitle")
        lblListExpenses.Text = Resources.ResourceString("ListExpenses")
        mnuNew.Text = Resources.ResourceString("New")
        mnuMenu.Text = Resources.ResourceString("Menu")
        mnuCategories.Text = Resources.ResourceString("MaintainCategories")
        mnuPayees.Text = Resources.ResourceString("MaintainPayees")
        mnuReport.Text = Resources.ResourceString("CategoriesOverview")
        mnuSettings.Text = Resources.ResourceString("Settings")
        mnuAbout.Text = Resources.ResourceString("About")
        mnuExit.Text = Resources.ResourceString("Exit")
        mnuEdit.Text = Resources.ResourceString("Edit")
        mnuRemove.Text = Resources.ResourceString("Remove")
        mnuCancel.Text = Resources.ResourceString("Cancel")
        DataGridTextBoxDate.HeaderText = Resources.ResourceString("Date")
        DataGridTextBoxCategory.HeaderText = Resources.ResourceString("Category")
        DataGridTextBoxPayee.HeaderText = Resources.ResourceString("Payee")
        DataGridTextBoxAmount.HeaderText = Resources.ResourceString("Amount")
        DataGridTextBoxType.HeaderText = Resources.ResourceString("Type")
        DataGridTextBoxStatus.HeaderText = Resources.ResourceString("Status")
    End Sub

    Private Sub ListExpenses_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        UpdateExpenseGrid()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMonth.SelectedIndexChanged

        ' The selection is Nothing when the picker holds no entries or is cleared, and the split
        ' below could not read it.
        If _fillingMonths Or cbMonth.SelectedItem Is Nothing Then Exit Sub

        ' For example, "2005-03" splits into "2005" and "03", which gives 1 March 2005. The day is
        ' set to 1, so _month stays the first day of a month.
        Dim monthArray() As String = cbMonth.SelectedItem.ToString().Split("-"c)
        _month = New Date(CInt(monthArray(0)), CInt(monthArray(1)), 1)
        UpdateExpenseGrid()

    End Sub

    ''' <summary>
    ''' Shows a screen over the list and reloads the list once it is closed.
    ''' </summary>
    Private Sub ShowScreen(ByVal screen As Form)

        ' ShowDialog blocks until the screen closes, so the reload below sees whatever the screen
        ' saved. A form shown with ShowDialog is not disposed by closing it, so it is disposed
        ' here.
        screen.ShowDialog()
        screen.Dispose()
        UpdateExpenseGrid()

    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click

        ' An expense needs a category, so without one the categories are maintained first.
        If Not New Category().CheckIfCategoriesExist() Then
            ' After this message the categories screen opens instead of the expense screen. The
            ' caller sees two forms: the message box and MgtCategories.
            MsgBox(Resources.ResourceString("I005"), MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, Resources.ResourceString("ApplicationTitle"))
            ShowScreen(New MgtCategories)
        Else
            Dim dlgExpense As New ExpenseDetails
            ' Only the mode is set for a new expense; unlike Edit, no row and no Expense object
            ' are handed over.
            dlgExpense.Mode = Database.TransactionType.Insert
            ShowScreen(dlgExpense)
        End If

    End Sub

    Private Sub mnuCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCategories.Click
        ShowScreen(New MgtCategories)
    End Sub

    Private Sub mnuPayees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPayees.Click
        Dim dlgPayees As New MgtPayees
        ' In Maintain mode a tapped payee opens its Edit and Remove menu rather than being
        ' returned as a pick.
        dlgPayees.ScreenMode = MgtPayees.Mode.Maintain
        ShowScreen(dlgPayees)
    End Sub

    Private Sub mnuReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReport.Click
        Dim dlgReport As New ReportCatOverview
        ' The report opens on the one month that the list shows, used as both its first and its
        ' last month.
        dlgReport.FromMonth = _month.ToString("yyyy-MM")
        dlgReport.ToMonth = _month.ToString("yyyy-MM")
        ShowScreen(dlgReport)
    End Sub

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        ShowScreen(New Settings)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ShowScreen(New About)
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub dgExpenses_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgExpenses.MouseDown

        Dim hti As DataGrid.HitTestInfo = dgExpenses.HitTest(e.X, e.Y)

        ' Only taps on a cell or a row header choose a row. Taps elsewhere on the grid do nothing.
        If hti.Type = DataGrid.HitTestType.Cell Or hti.Type = DataGrid.HitTestType.RowHeader Then

            ' Select the tapped row and make it current, because Edit and Delete read the row from
            ' CurrentRowIndex.
            dgExpenses.UnSelect(dgExpenses.CurrentRowIndex)
            dgExpenses.Select(hti.Row)
            dgExpenses.CurrentRowIndex = hti.Row

            ' The menu opens at the grid's top-left corner, not at the tap point.
            ContextMenuExpenses.Show(dgExpenses, New Point(0, 0))

        End If

    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click

        Dim dlgExpense As New ExpenseDetails
        dlgExpense.Mode = Database.TransactionType.Update
        ' The row belongs to _expenses, which saves it.
        dlgExpense.ExpenseRow = CType(dgExpenses.DataSource(), DataView)(dgExpenses.CurrentRowIndex).Row
        dlgExpense.Expenses = _expenses
        ShowScreen(dlgExpense)

    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click

        ' The shown month is passed so that Remove writes that month's file.
        _expenses.Remove(_month, CType(dgExpenses.DataSource(), DataView)(dgExpenses.CurrentRowIndex).Row)
        UpdateExpenseGrid()

    End Sub

End Class
End Namespace
