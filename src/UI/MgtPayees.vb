Imports Quabetor.Classes
Imports Microsoft.WindowsCE.Forms

Namespace UI
''' <summary>
''' Lists payees and saves a new or changed payee from two text boxes. In SelectPayee mode it works
''' as a picker: a tapped payee's name goes to SelectedPayee and the dialog closes with Yes.
''' </summary>
Public Class MgtPayees

    Public Enum Mode
        Maintain = 0
        SelectPayee = 1
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, because it sets text on controls created there.
        InitializeLanguage()

    End Sub

    'Declarations
    Dim _payees As New Classes.Payee
    ''' <summary>
    ''' True means Save adds a row; False means Save changes _updateRow.
    ''' </summary>
    Dim _insert As Boolean = True
    ''' <summary>
    ''' The table row that Save writes to when _insert is False. Edit sets it.
    ''' </summary>
    Dim _updateRow As DataRow
    Dim _screenMode As Mode = Mode.Maintain
    ''' <summary>
    ''' Stays "" unless a row is tapped in SelectPayee mode, so a caller whose picker closed without
    ''' a tap reads "".
    ''' </summary>
    Dim _selectedPayee As String = ""

    ''' <summary>In SelectPayee mode a tapped row is picked and the dialog closes with Yes.</summary>
    Public Property ScreenMode() As Mode
        Get
            Return _screenMode
        End Get
        Set(ByVal Value As Mode)
            _screenMode = Value
        End Set
    End Property

    Public ReadOnly Property SelectedPayee() As String
        Get
            Return _selectedPayee
        End Get
    End Property

    Public Sub UpdatePayeeGrid()

        ' The payees are reread each time, so the grid shows the stored rows rather than edits
        ' held only in memory.
        _payees.ReadPayees()
        ' The view hides the placeholder row and sorts by name, so grid positions follow
        ' alphabetical order, not file order. For example, Shop saved before Bakery still puts
        ' Bakery at row 0.
        dgPayees.DataSource() = New DataView(_payees.Payees, "name <> 'DO-NOT-REMOVE'", "name ASC", DataViewRowState.CurrentRows)
    End Sub

    Private Sub InitializeLanguage()
        Me.Text = Tools.Resources.ResourceString("Maintenance")
        lblListPayees.Text = Tools.Resources.ResourceString("MaintainPayees")
        cmdAdd.Text = Tools.Resources.ResourceString("Save")
        lblName.Text = Tools.Resources.ResourceString("PayeeName")
        lblAddress.Text = Tools.Resources.ResourceString("Address")
        mnuCancel.Text = Tools.Resources.ResourceString("Cancel")
        mnuRemove.Text = Tools.Resources.ResourceString("Remove")
        mnuEdit.Text = Tools.Resources.ResourceString("Edit")
        DataGridTextBoxName.HeaderText = Tools.Resources.ResourceString("PayeeName")
        DataGridTextBoxAddress.HeaderText = Tools.Resources.ResourceString("Address")
    End Sub

    Private Sub MgtPayees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        UpdatePayeeGrid()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        ' A name that is empty or only spaces is rejected.
        If Len(Trim(txtName.Text)) = 0 Then
            MsgBox(Tools.Resources.ResourceString("I003"), MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, Tools.Resources.ResourceString("MaintainPayees"))
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If _insert Then
            ' NewRow gives a row with the table's columns. The row is not part of the table until
            ' Add takes it.
            Dim newRow As DataRow = _payees.Payees.NewRow()
            newRow("name") = txtName.Text()
            newRow("address") = txtAddress.Text()
            _payees.Add(newRow)
        Else
            ' The row from Edit is changed in place, and Change then writes it.
            _updateRow("name") = txtName.Text()
            _updateRow("address") = txtAddress.Text()
            _payees.Change(_updateRow)
        End If

        ' After the reload, the text boxes are cleared and _insert is reset, so the next Save adds
        ' a row even if this one was an edit.
        UpdatePayeeGrid()
        txtName.Text() = ""
        txtAddress.Text() = ""
        _insert = True

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub dgPayees_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgPayees.MouseDown

        Dim hti As DataGrid.HitTestInfo = dgPayees.HitTest(e.X, e.Y)

        If hti.Type = DataGrid.HitTestType.Cell Or hti.Type = DataGrid.HitTestType.RowHeader Then

            dgPayees.UnSelect(dgPayees.CurrentRowIndex)
            dgPayees.Select(hti.Row)
            dgPayees.CurrentRowIndex = hti.Row

            ' In picker mode the tap ends the dialog and no menu opens.
            If _screenMode = Mode.SelectPayee Then
                ' The row is taken from the view, whose positions match the grid's rows.
                _selectedPayee = CType(dgPayees.DataSource(), DataView)(hti.Row)("name").ToString()
                ' Yes tells the caller that a name was picked.
                Me.DialogResult = Windows.Forms.DialogResult.Yes
                Me.Close()
            Else
                ContextMenuPayees.Show(dgPayees, New Point(0, 0))
            End If

        End If

    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click

        Dim drv As DataView = CType(dgPayees.DataSource(), DataView)
        ' CurrentRowIndex was set by the tap handler and counts positions in the filtered, sorted
        ' view. Taking .Row from the view therefore reaches the right table row even with the
        ' placeholder hidden.
        _payees.Remove(drv(dgPayees.CurrentRowIndex).Row)
        UpdatePayeeGrid()

    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click

        ' The next Save changes this row instead of adding one.
        _insert = False

        Dim drv As DataView = CType(dgPayees.DataSource(), DataView)
        ' The table row itself is kept rather than a copy of its values, so Save edits the row
        ' that the grid shows.
        _updateRow = drv(dgPayees.CurrentRowIndex).Row

        txtName.Text = _updateRow("name").ToString()
        txtAddress.Text = _updateRow("address").ToString()

    End Sub

    Private Sub txtName_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.GotFocus, txtAddress.GotFocus

        ' The soft keyboard is on while either text box has focus; both boxes share these two
        ' handlers.
        InputPanel.Enabled = True

    End Sub

    Private Sub txtName_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.LostFocus, txtAddress.LostFocus

        InputPanel.Enabled = False

    End Sub

End Class
End Namespace
