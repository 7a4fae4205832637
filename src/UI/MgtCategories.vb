' Maintains the category list: a grid shows the category table, and text boxes add a category or
' change one, each with a name and a payee. Each change goes through the Category object, and the
' grid is then rebuilt from a fresh read. Tapping a grid row opens a context menu. Edit copies
' that row into the text boxes and switches the form to edit mode through _insert and _updateRow.
' Save then either adds a row or changes the held one, and returns to insert mode. The payee
' picture opens the payee screen in selection mode to fill the payee box.
Imports Quabetor.Classes
Imports Microsoft.WindowsCE.Forms

Namespace UI
Public Class MgtCategories

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeLanguage()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Declarations
    Dim _categories As New Classes.Category
    ''' <summary>
    ''' True means Save adds a new row. Edit sets it to False, and only a successful save sets it
    ''' back to True.
    ''' </summary>
    Dim _insert As Boolean = True
    ''' <summary>
    ''' Holds the table row chosen by Edit. It is read only while _insert is False.
    ''' </summary>
    Dim _updateRow As DataRow

    Public Sub UpdateCategoryGrid()

        _categories.ReadCategories()
        ' The view hides the row named DO-NOT-REMOVE and sorts by name. Grid row indexes refer to
        ' this view, not to the table, so Remove and Edit look rows up through the view.
        dgCategories.DataSource() = New DataView(_categories.Categories, "name <> 'DO-NOT-REMOVE'", "name ASC", DataViewRowState.CurrentRows Or DataViewRowState.Added)
    End Sub


    'Sub      : InitializeLanguage
    'Purpose  : Initializes the verbage based upon a selected language
    'Inputs   : 
    'Returns  : N/A
    'History  : 10/15/2004 Initial Development

    Private Sub InitializeLanguage()
        Me.Text = Tools.Resources.ResourceString("Maintenance")
        lblListCategories.Text = Tools.Resources.ResourceString("MaintainCategories")
        cmdAdd.Text = Tools.Resources.ResourceString("Save")
        lblNewCat.Text = Tools.Resources.ResourceString("CategoryName")
        lblLinkPayee.Text = Tools.Resources.ResourceString("LinkToPayee")
        mnuCancel.Text = Tools.Resources.ResourceString("Cancel")
        mnuRemove.Text = Tools.Resources.ResourceString("Remove")
        mnuEdit.Text = Tools.Resources.ResourceString("Edit")
        DataGridTextBoxName.HeaderText = Tools.Resources.ResourceString("CategoryName")
        DataGridTextBoxPayee.HeaderText = Tools.Resources.ResourceString("Payee")
    End Sub

    Private Sub MgtCategories_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        UpdateCategoryGrid()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Cursor.Current = Cursors.WaitCursor

        ' A name that is empty or only spaces trims to length 0. It is rejected with message I001
        ' before any duplicate check runs.
        If Len(Trim(txtCat.Text)) = 0 Then
            Cursor.Current = Cursors.Default
            MsgBox(Tools.Resources.ResourceString("I001"), MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, Tools.Resources.ResourceString("MaintainCategories"))
        Else

            'Determine if a category already exists.

            For i As Integer = 0 To _categories.Categories.Rows.Count - 1

                ' The duplicate check walks every table row, including the hidden default
                ' category, so that name can never be entered. In edit mode a matching name passes
                ' only when it equals the row's own stored name, both trimmed, so saving without
                ' renaming works.
                If _insert Then

                    If Trim(_categories.Categories.Rows(i)("name").ToString()) = Trim(txtCat.Text) Then
                        Cursor.Current = Cursors.Default
                        MsgBox(Tools.Resources.ResourceString("I002"), MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, Tools.Resources.ResourceString("MaintainCategories"))
                        Exit Sub
                    End If

                Else

                    'In edit mode...
                    If Trim(_categories.Categories.Rows(i)("name").ToString()) = Trim(txtCat.Text) And _
                        Trim(_updateRow("name").ToString()) <> Trim(txtCat.Text) Then
                        Cursor.Current = Cursors.Default
                        MsgBox(Tools.Resources.ResourceString("I002"), MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, Tools.Resources.ResourceString("MaintainCategories"))
                        Exit Sub
                    End If

                End If

            Next

            ' This step is reached only when no duplicate was found. The text is stored untrimmed,
            ' even though the comparisons above trim both sides. For example, a stored " Food"
            ' still blocks a new "Food".
            If _insert Then
                Dim newRow As DataRow = _categories.Categories.NewRow()
                newRow("name") = txtCat.Text()
                newRow("payee") = txtPayee.Text()
                _categories.Add(newRow)
            Else
                _updateRow("name") = txtCat.Text()
                _updateRow("payee") = txtPayee.Text()
                _categories.Change(_updateRow)
            End If

            ' The grid, the text boxes and insert mode are reset only after a save succeeds. After
            ' a validation message the typed text and the current mode remain, so the user can
            ' correct the entry.
            UpdateCategoryGrid()
            txtCat.Text() = ""
            txtPayee.Text() = ""
            _insert = True

            Cursor.Current = Cursors.Default

        End If

    End Sub

    Private Sub dgCategories_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgCategories.MouseDown

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor


        'Get the dataGrid item (Row/Column) which was selected.  Derive the code
        'references based upon current selection

        Dim hti As DataGrid.HitTestInfo = Nothing

        Dim dgCtrl As DataGrid = CType(sender, DataGrid)
        ' The hit test maps the tap point to a grid region and row. Only cells and row headers
        ' open the menu; a tap on a column header just restores the cursor.
        hti = dgCtrl.HitTest(e.X, e.Y)

        If hti.Type = DataGrid.HitTestType.ColumnHeader Then

            Cursor.Current = Cursors.Default

        ElseIf hti.Type = DataGrid.HitTestType.Cell Or hti.Type = DataGrid.HitTestType.RowHeader Then

            'Scrolled events may affect actual cell selected.  Ensure the correct one is selected.

            dgCategories.UnSelect(dgCategories.CurrentRowIndex)
            ' Selecting the tapped row and making it current ensures that Remove and Edit, which
            ' read CurrentRowIndex, act on the row the user tapped even after scrolling.
            dgCategories.Select(hti.Row)
            dgCategories.CurrentRowIndex = hti.Row

            Application.DoEvents()

            Cursor.Current = Cursors.Default

            ' The context menu opens at the grid's top-left corner, not at the tap point.
            ContextMenuCategories.Show(dgCategories, New Point(0, 0))

        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click

        Cursor.Current = Cursors.WaitCursor

        Dim drv As DataView = CType(dgCategories.DataSource(), DataView)
        ' The index is applied to the DataView, and .Row gives back the underlying table row for
        ' the Category object.
        Dim deleteRow As DataRow = drv(dgCategories.CurrentRowIndex).Row

        _categories.Remove(deleteRow)
        UpdateCategoryGrid()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click

        _insert = False

        Dim drv As DataView = CType(dgCategories.DataSource(), DataView)
        ' The row is held so that the next Save changes this row instead of adding one.
        _updateRow = drv(dgCategories.CurrentRowIndex).Row

        txtCat.Text = _updateRow("name").ToString()
        txtPayee.Text = _updateRow("payee").ToString()

    End Sub

    Private Sub txtCat_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCat.GotFocus

        ' The on-screen keyboard shows only while the category box has focus.
        InputPanel.Enabled = True

    End Sub

    Private Sub txtCat_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCat.LostFocus

        InputPanel.Enabled = False

    End Sub

    Private Sub InputPanel_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel.EnabledChanged

        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pbSelectPayee_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSelectPayee.MouseDown

        'Move picturebox via a vibrate effect

        pbSelectPayee.Top += 2
        ' Pressing shifts the picture 2 pixels down and right, and MouseUp moves it back, so the
        ' tap looks like a button press.
        pbSelectPayee.Left += 2

        Application.DoEvents()

    End Sub

    Private Sub pbSelectPayee_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSelectPayee.MouseUp

        Dim dlgMgtPayees As MgtPayees

        'Move picturebox via a vibrate effect

        pbSelectPayee.Top -= 2
        pbSelectPayee.Left -= 2

        Application.DoEvents()

        Try

            dlgMgtPayees = New MgtPayees
            ' Selection mode makes the payee screen return a chosen payee rather than act as plain
            ' maintenance.
            dlgMgtPayees.ScreenMode = MgtPayees.Mode.SelectPayee

            ' Only a Yes result copies SelectedPayee into the box. Any other result leaves the
            ' current payee unchanged.
            If dlgMgtPayees.ShowDialog() = Windows.Forms.DialogResult.Yes Then

                txtPayee.Text() = dlgMgtPayees.SelectedPayee

            End If

            dlgMgtPayees.Dispose()

        Catch ex As System.ObjectDisposedException

        End Try

    End Sub

End Class
End Namespace
