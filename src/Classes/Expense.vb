' Loads one month's expense records from an XML file chosen by date, adds three derived columns
' for display and sorting, and writes changes back. Each path comes from
' Database.DatabaseExistOrCreate. ReadExpenses must run before Add, Remove or Change, because
' those work on the cached DataSet and DataTable that it fills. Each writer strips the derived
' columns, saves the DataSet, then calls ReadExpenses again to rebuild them, so what these methods
' save holds only the stored columns.
Imports System.Data
Imports Quabetor.Tools

Namespace Classes
Public Class Expense
    ''' <summary>
    ''' _dsExpenses is the DataSet written back to disk; _dtExpenses is its first table, and every
    ''' successful ReadExpenses replaces it.
    ''' </summary>
    Private _dsExpenses As DataSet
    Private _dtExpenses As DataTable

    Public ReadOnly Property Expenses() As DataTable
        Get
            Return _dtExpenses
        End Get
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Counts every row of the first table in the month's file, including a DO-NOT-REMOVE row. A
    ''' False from DatabaseExistOrCreate, a file with no tables, or any other exception gives 0.
    ''' </summary>
    Public Shared Function ExpenseCountPerMonth(ByVal currentDate As Date) As Integer
        Try
            Dim strPath As String = ""
            Dim dataSet As DataSet
            Dim dataTable As DataTable

            If Not Database.DatabaseExistOrCreate(currentDate, strPath) Then
                Return 0
            End If

            dataSet = New DataSet
            dataSet.ReadXml(strPath)
            If Not dataSet Is Nothing Then
                dataTable = dataSet.Tables(0)
                Return dataTable.Rows.Count
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fills the cached DataSet from the month's file and returns True. It returns False when the
    ''' path can't be resolved or any step throws; a throw inside the row loop leaves only the rows
    ''' before it filled in.
    ''' </summary>
    Public Function ReadExpenses(ByVal currentDate As Date) As Boolean
        Try
            'Determine if Directory Exist or create it
            Dim strPath As String = ""

            If Not Database.DatabaseExistOrCreate(currentDate, strPath) Then
                Return False
            End If

            _dsExpenses = New DataSet
            _dsExpenses.ReadXml(strPath)
            If Not _dsExpenses Is Nothing Then
                _dtExpenses = _dsExpenses.Tables(0)

                'Check for Visible columns - for sort issues with datagrid
                If Not _dtExpenses.Columns.Contains("amountVis") Then
                    ' Columns are added only when absent, so a table that already has them keeps
                    ' their existing types.
                    _dtExpenses.Columns.Add("amountVis", Type.GetType("System.Decimal"))
                End If

                If Not _dtExpenses.Columns.Contains("typeVis") Then
                    _dtExpenses.Columns.Add("typeVis", Type.GetType("System.String"))
                End If

                If Not _dtExpenses.Columns.Contains("statusVis") Then
                    _dtExpenses.Columns.Add("statusVis", Type.GetType("System.String"))
                End If

                'Stored Visible columns as actual data
                Dim i As Integer
                Dim row As DataRow
                For i = 0 To _dtExpenses.Rows.Count - 1
                    row = _dtExpenses.Rows(i)
                    ' The DO-NOT-REMOVE row gets fixed placeholder values instead of lookups, so
                    ' its amount and ids are never converted.
                    If row("category").ToString() <> "DO-NOT-REMOVE" Then
                        ' These methods write the XML without a schema, so ReadXml infers string
                        ' columns and "amount" would sort as text ("10" before "9"). Copying it
                        ' through CDbl into the Decimal column amountVis sorts 9 before 10. A
                        ' non-numeric amount throws here, and the method returns False.
                        row("amountVis") = CDbl(row("amount"))
                        row("typeVis") = Utils.CategoryByID(row("type").ToString())
                        row("statusVis") = Utils.StatusByID(row("status").ToString())
                    Else
                        row("amountVis") = 0.0
                        row("typeVis") = "DO-NOT-REMOVE"
                        row("statusVis") = "DO-NOT-REMOVE"
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads the month, then returns a view of current rows that hides the DO-NOT-REMOVE row and
    ''' sorts ascending on the sort column. When filter is neither "all" nor empty, an equality
    ''' clause is added with quotes in filterValue doubled, so filter "typeVis" with value O'Neil
    ''' yields typeVis='O''Neil'. The return of ReadExpenses is ignored, so after a failed load the
    ''' view is built over whatever Expenses held before.
    ''' </summary>
    Public Function ExpensesView(ByVal currentDate As Date, _
        ByVal sort As String, ByVal filter As String, ByVal filterValue As String) As DataView

        ReadExpenses(currentDate)
        Dim filterText As String = "category <> 'DO-NOT-REMOVE'"
        If filter <> "all" And Len(filter) > 0 Then
            filterText &= " AND " & filter & "='" & Replace(filterValue, "'", "''") & "'"
        End If

        Return New DataView(Me.Expenses, filterText, sort & " ASC", DataViewRowState.CurrentRows)
    End Function

    ''' <summary>
    ''' Appends row to the cached table, which must already exist from ReadExpenses. Rows.Add throws
    ''' for a row that belongs to another table, and the Catch turns that into False.
    ''' </summary>
    Public Function Add(ByVal currentDate As Date, ByVal row As DataRow) As Boolean
        Try
            Dim strPath As String = ""

            If Not Database.DatabaseExistOrCreate(currentDate, strPath) Then
                Return False
            End If

            _dtExpenses.Rows.Add(row)

            'Remove any Visible Columns
            If _dtExpenses.Columns.Contains("amountVis") Then
                ' ReadExpenses always adds the three derived columns together, so checking
                ' amountVis alone decides all three. Dropping them keeps them out of the saved
                ' XML.
                _dtExpenses.Columns.Remove("amountVis")
                _dtExpenses.Columns.Remove("typeVis")
                _dtExpenses.Columns.Remove("statusVis")
            End If

            ' Saving rewrites the whole month file from the DataSet. The ReadExpenses that follows
            ' builds a fresh table and derived columns, so references to Expenses taken earlier
            ' still point at the old table.
            _dsExpenses.WriteXml(strPath)
            ReadExpenses(currentDate)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same save sequence as Add, but first takes row out of the cached table.
    ''' Rows.Remove throws if row isn't in it, which gives False.
    ''' </summary>
    Public Function Remove(ByVal currentDate As Date, ByVal row As DataRow) As Boolean
        Try
            Dim strPath As String = ""

            If Not Database.DatabaseExistOrCreate(currentDate, strPath) Then
                Return False
            End If

            _dtExpenses.Rows.Remove(row)

            'Remove any Visible Columns
            If _dtExpenses.Columns.Contains("amountVis") Then
                _dtExpenses.Columns.Remove("amountVis")
                _dtExpenses.Columns.Remove("typeVis")
                _dtExpenses.Columns.Remove("statusVis")
            End If

            _dsExpenses.WriteXml(strPath)
            ReadExpenses(currentDate)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Persists edits already made in place on rows of Expenses: it drops the derived columns,
    ''' writes the DataSet and reloads the month.
    ''' </summary>
    Public Function Change(ByVal currentDate As Date, ByVal row As DataRow) As Boolean
        Try
            Dim strPath As String = ""

            If Not Database.DatabaseExistOrCreate(currentDate, strPath) Then
                Return False
            End If

            'Remove any Visible Columns
            If _dtExpenses.Columns.Contains("amountVis") Then
                _dtExpenses.Columns.Remove("amountVis")
                _dtExpenses.Columns.Remove("typeVis")
                _dtExpenses.Columns.Remove("statusVis")
            End If

            _dsExpenses.WriteXml(strPath)
            ReadExpenses(currentDate)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
End Namespace
