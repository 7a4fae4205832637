Imports System.IO
Imports System.Reflection
Imports Quabetor.Classes
Imports Quabetor.Tools

''' <summary>
''' Each test starts on an empty data folder, the device path that MONO_IOMAP=all maps to
''' /My Documents/Expense Organizer, and runs the program's own start on it.
''' </summary>
Public MustInherit Class DataTest

    Protected Sub New(Optional ByVal start As Boolean = True)
        Dim folder As String = Path.GetDirectoryName(Database.DataFolderPath("data"))
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        If start Then Quabetor.Main.Prepare()
    End Sub

    ''' <summary>The text of a file of the data folder, such as "lookup\payees.xml".</summary>
    Protected Shared Function FileText(ByVal name As String) As String
        Return File.ReadAllText(Path.GetDirectoryName(Database.DataFolderPath("data")) & "\" & name)
    End Function

    ''' <summary>An expense of a day, saved as ExpenseDetails saves one: Private, Closed, payee Shop.</summary>
    Protected Shared Function AddExpense(ByVal day As Date, ByVal category As String, ByVal amount As String) As Boolean
        Dim expense As New Expense
        expense.ReadExpenses(day)
        Dim row As DataRow = expense.Expenses.NewRow()
        row("id") = "anonymous_" & category
        row("dueDate") = day.ToString("yyyyMMdd")
        row("type") = "0"
        row("category") = category
        row("payee") = "Shop"
        row("amount") = amount
        row("currency") = "$"
        row("foreign_amount") = "0.00"
        row("status") = "1"
        Return expense.Add(day, row)
    End Function

    Protected Shared Sub AddCategory(ByVal name As String, ByVal payee As String)
        Dim category As New Category
        category.ReadCategories()
        Dim row As DataRow = category.Categories.NewRow()
        row("name") = name
        row("payee") = payee
        category.Add(row)
    End Sub

End Class

''' <summary>Stands in for the user's stylus and for the user at the dialogs a step opens.</summary>
Public Module User

    ''' <summary>A tap on a control at a point: mouse down, then mouse up.</summary>
    Public Sub Tap(ByVal target As Control, Optional ByVal x As Integer = 2, Optional ByVal y As Integer = 2)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        For Each name As String In New String() {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {args})
        Next
    End Sub

    ''' <summary>A tap on the first cell of a grid's row.</summary>
    Public Sub TapRow(ByVal grid As DataGrid, ByVal row As Integer)
        Dim cell As Rectangle = grid.GetCellBounds(row, 0)
        Tap(grid, cell.X + 2, cell.Y + 2)
    End Sub

    ''' <summary>
    ''' Runs a step. Each modal form it opens, a message box too, is handed to answer while it is
    ''' shown, and closed afterwards if it is still open. Returns those forms in order.
    ''' </summary>
    Public Function Answering(ByVal [step] As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If dialog.Modal AndAlso Not seen.Contains(dialog) Then
                        seen.Add(dialog)
                        If answer IsNot Nothing Then answer(dialog)
                        If Not dialog.IsDisposed AndAlso dialog.Visible Then dialog.Close()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            [step]()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

End Module
