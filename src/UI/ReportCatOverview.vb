Imports Quabetor.Classes
Imports Quabetor.Controls
Imports Quabetor.Tools


Namespace UI

Public Class ReportCatOverview

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.InitializeLanguage()
    End Sub

    ' Graph control with data
    Private ctrlGraph As New CtrlGraphCategories

    Private _fromMonth As String
    Private _toMonth As String
    Private _category As String
    Private _expenses As DataTable
    Private _fromAmount As Integer
    Private _toAmount As Integer

    Public Property FromMonth() As String
        Get
            Return _fromMonth
        End Get

        Set(ByVal Value As String)
            _fromMonth = Value
        End Set
    End Property

    Public Property ToMonth() As String
        Get
            Return _toMonth
        End Get
        Set(ByVal Value As String)
            _toMonth = Value
        End Set
    End Property

    Public Property Category() As String
        Get
            Return _category
        End Get
        Set(ByVal Value As String)
            _category = Value
        End Set
    End Property

    Private Sub ReportCatOverview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetDropdownValues()
        Me.RetrieveData()
        Me.DrawGraph()
        cbRatio.Focus()
    End Sub

    ' Sets the language for all the static components
    Private Sub InitializeLanguage()
        Me.Text = Resources.ResourceString("CategoriesOverview")
        lblFrom.Text = Resources.ResourceString("From") & ":"
        lblTo.Text = Resources.ResourceString("To") & ":"
        lblCategory.Text = Resources.ResourceString("Category") & ":"
        lblResolution.Text = Resources.ResourceString("Resolution") & ":"
    End Sub

    ' Sets all the dropdown values
    Private Sub SetDropdownValues()
        ' Set the databases
        Dim fromDatabases As ArrayList
        Dim toDatabases As ArrayList
        fromDatabases = Database.GetAllDatabases()
        toDatabases = Database.GetAllDatabases()
        ' Each combo gets its own list so the two do not share one binding position, which would
        ' make picking a month in one move the other.
        ' Binding selects the first month and its handler stores it, so the months the caller
        ' set are kept aside and selected afterwards.
        Dim chosenFrom As String = _fromMonth
        Dim chosenTo As String = _toMonth
        Me.cbFromMonth.DataSource = fromDatabases
        Me.cbToMonth.DataSource = toDatabases
        Me.cbFromMonth.SelectedItem = chosenFrom
        Me.cbToMonth.SelectedItem = chosenTo

        ' Set the categories
        Dim categoryObject As New Category()
        ' ValueMember is "name" in the designer, so SelectedValue later yields the category name.
        Me.cbCategory.DataSource = categoryObject.CategoriesView
    End Sub

    ' Retrieves data from the database and sets a datasource for the control grid
    Private Sub RetrieveData()
        Try
            Dim i As Integer
            Dim j As Integer

            ' Set the wait cursor
            Cursor.Current = Cursors.WaitCursor

            Dim databases As ArrayList = Database.GetAllDatabases
            ' IndexOf gives -1 for a month not in the list, and if the from month comes after the
            ' to month the loop below runs zero times.
            Dim fromMonthNr As Integer = databases.IndexOf(Me.FromMonth)
            Dim toMonthNr As Integer = databases.IndexOf(Me.ToMonth)

            ' Get the min and max amount
            Dim minAmount As Double = 0.00
            Dim maxAmount As Double = 0.00

            ' Clearing drops earlier rows but keeps the schema, so a new range or category does
            ' not append to the old chart.
            If Not _expenses Is Nothing Then
                _expenses.Clear()
            End If

            ' Loop through all the specified months
            For i = fromMonthNr To toMonthNr

                Dim monthString As String = databases(i).ToString()
                ' The month name must split on '-' into year then month. The day is always set to
                ' 1.
                Dim monthArray() As String = monthString.Split("-"c)
                Dim currentMonth As New Date(CInt(monthArray(0)), CInt(monthArray(1)), 1)

                ' Get the max and min amount
                Dim expense As New Expense
                ' Rows go into _expenses month by month in view order. That row index later sets
                ' each point's x position.
                Dim view As DataView = expense.ExpensesView(currentMonth, "dueDate", "category", Me.Category)

                ' Create the expense datastore
                If _expenses Is Nothing Then
                    ' Clone copies only the columns, which ImportRow needs before rows can be
                    ' copied in. It runs once, on the first month.
                    _expenses = view.Table.Clone
                End If

                ' Get the min and max amount from the view
                For j = 0 To view.Count - 1
                    ' Nothing is imported yet, so the first row seeds both the minimum and the
                    ' maximum.
                    If _expenses.Rows.Count = 0 Then
                        minAmount = CDbl(view(j).Row("amount"))
                        maxAmount = CDbl(view(j).Row("amount"))
                    ElseIf minAmount > CDbl(view(j).Row("amount")) Then
                        minAmount = CDbl(view(j).Row("amount"))
                    ElseIf maxAmount < CDbl(view(j).Row("amount")) Then
                        maxAmount = CDbl(view(j).Row("amount"))
                    End If


                    'Insert the data
                    _expenses.ImportRow(view(j).Row)
                Next

            Next

            ' CInt rounds to the nearest integer, with halves going to the even value, so 12.5
            ' becomes 12.
            _fromAmount = CInt(minAmount)
            _toAmount = CInt(maxAmount)

        Catch ex As Exception
            ' Let's not handle
        Finally
            ' Reset the cursor
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ' Draws the specific graph
    Private Sub DrawGraph()

        ' Set the control
        ctrlGraph.Width = 240
        ctrlGraph.Height = 240
        ctrlGraph.Left = 0
        ' This pins the 240-pixel graph to the bottom of the 268-pixel client area, leaving 28
        ' pixels for the dropdown row.
        ctrlGraph.Top = Me.ClientSize.Height - ctrlGraph.Height

        ' Add the control to the surface
        Me.Controls.Add(ctrlGraph)

        ' Set the ratio
        cbRatio.Text = "8"
    End Sub

    ' Builds the graph data
    Private Function BuildGraphData() As CtrlGraphCategories.Data()
        ' Create an array of points
        ' This helps in converting the datetime into the screen coordinates
        Dim graphData(_expenses.Rows.Count - 1) As CtrlGraphCategories.Data
        Dim horizontalIndent As Integer

        ' Dividing by count + 1 leaves a gap at both ends. With OffsetX 20 and 3 rows, (240 - 40)
        ' / 4 = 50, giving x = 70, 120, 170.
        horizontalIndent = CInt((ctrlGraph.Width - (2 * ctrlGraph.OffsetX)) / (_expenses.Rows.Count + 1))

        For i As Integer = 0 To _expenses.Rows.Count - 1
            Dim row As DataRow = _expenses.Rows(i)
            Dim pointHeight As Integer
            Dim point As Point

            ' A larger ratio from cbRatio flattens the chart. With PixelsPerUnit 1 and ratio 8, an
            ' amount of 400 is 50 pixels tall.
            pointHeight = CInt(CDbl(row("amount")) * ctrlGraph.PixelsPerUnit / ctrlGraph.PixelAmountRatio)

            point = New Point
            ' Screen y grows downward, so the height is measured up from the bottom offset.
            point.Y = ctrlGraph.Height - ctrlGraph.OffsetY - pointHeight
            point.X = ctrlGraph.OffsetX + ((i + 1) * horizontalIndent)

            graphData(i).coord = point
            graphData(i).yLabel = CDbl(row("amount")).ToString
            graphData(i).xLabel = Utils.CreateDateStringFromSystemDate(row("dueDate").ToString)
        Next

        Return graphData
    End Function

    ''' <summary>
    ''' Uses the same spacing and height formulas as BuildGraphData, so each point lines up with its
    ''' labels.
    ''' </summary>
    Private Function BuildCoords() As Point()
        ' Create an array of points
        ' This helps in converting the datetime into the screen coordinates
        Dim coords(_expenses.Rows.Count - 1) As Point
        Dim horizontalIndent As Integer

        horizontalIndent = CInt((ctrlGraph.Width - (2 * ctrlGraph.OffsetX)) / (_expenses.Rows.Count + 1))

        For i As Integer = 0 To _expenses.Rows.Count - 1
            Dim row As DataRow = _expenses.Rows(i)
            Dim pointHeight As Integer
            Dim point As Point

            pointHeight = CInt(CDbl(row("amount")) * ctrlGraph.PixelsPerUnit / ctrlGraph.PixelAmountRatio)

            point = New Point
            point.Y = ctrlGraph.Height - ctrlGraph.OffsetY - pointHeight
            point.X = ctrlGraph.OffsetX + ((i + 1) * horizontalIndent)

            coords(i) = point
        Next

        Return coords
    End Function

    ' Updates the graph
    Private Sub UpdateGraph()
        Try
            ' Set the wait cursor
            Cursor.Current = Cursors.WaitCursor

            ' CInt fails on empty or non-numeric text. The Catch then skips the redraw and keeps
            ' the previous graph.
            ctrlGraph.PixelAmountRatio = CInt(Me.cbRatio.Text)
            ctrlGraph.DataSource = Me.BuildCoords
            ctrlGraph.GraphData = Me.BuildGraphData
            ctrlGraph.Invalidate()
        Catch ex As Exception

        Finally
            ' Reset the cursor
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cbRatio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRatio.SelectedIndexChanged
        Me.UpdateGraph()
    End Sub

    Private Sub cbFromMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFromMonth.SelectedIndexChanged
        ' The combo text is matched against the database list in RetrieveData.
        _fromMonth = cbFromMonth.Text
        Me.RetrieveData()
        Me.UpdateGraph()
        Me.cbRatio.Focus()
    End Sub

    Private Sub cbToMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbToMonth.SelectedIndexChanged
        _toMonth = cbToMonth.Text
        Me.RetrieveData()
        Me.UpdateGraph()
        Me.cbRatio.Focus()
    End Sub

    Private Sub cbCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCategory.SelectedIndexChanged
        _category = Me.cbCategory.SelectedValue.ToString()
        Me.RetrieveData()
        Me.UpdateGraph()
        Me.cbRatio.Focus()
    End Sub
End Class

End Namespace
