' A tabbed form for entering a new expense or editing an existing one. The user picks a date on a
' calendar grid, a type on two buttons, a category from a paged button grid, and amounts on an
' on-screen keypad, then reviews a summary. The choices are held in form-level fields and in the
' amount labels, and each tab redraws itself from them whenever it is shown. Load builds the
' keypad and calendar once, copies the row into the fields in Update mode, and then fills the
' calendar. Closing runs Save unless the ignore flag is set. Save either adds a new row through
' its own Expense object or writes ExpenseRow back through Expenses.
Imports Quabetor.Classes
Imports Quabetor.Tools
Imports Microsoft.WindowsCE.Forms
Imports Quabetor.Controls

Namespace UI
Public Class ExpenseDetails

#Region " State Variables "

    ''' <summary>
    ''' Filled once in Load from Category.CategoriesView. SetCategories reads the "name" and "payee"
    ''' columns of one page of its rows at a time.
    ''' </summary>
    Private myCategoryView As DataView
    ''' <summary>
    ''' Index in myCategoryView of the first button on the current page. It moves only in steps of
    ''' maxCategoriesPerPage from 0, so it is always a multiple of 9 and never negative.
    ''' </summary>
    Private categoryStartPoint As Integer = 0
    ''' <summary>
    ''' Nine buttons fill three rows of the three columns laid out in SetCategories.
    ''' </summary>
    Private maxCategoriesPerPage As Integer = 9
    ''' <summary>
    ''' Stays True until Load has built the keypad, the calendar and the category view. While it is
    ''' set, SetDate and both combo handlers do nothing, so filling cbMonth and cbYear in
    ''' SetDateControl cannot call SetDays before a year is chosen.
    ''' </summary>
    Private pageloading As Boolean = True
    ''' <summary>
    ''' SetDate sets this while it writes the month and then the year, so the month change does not
    ''' redraw the grid with the old year. SetDays then runs once at the end.
    ''' </summary>
    Private dateinitializing As Boolean = True

#End Region

#Region " IPO "

    ''' <summary>
    ''' Read in Load to decide whether SetUpdateRow runs, and in Save to choose between adding and
    ''' changing a row. With any other value Save returns False, so Closing cancels every close
    ''' except one made through Cancel.
    ''' </summary>
    Private _mode As Database.TransactionType
    ''' <summary>
    ''' In Update mode, this is the row SetUpdateRow reads and Save edits in place before handing it
    ''' to Change.
    ''' </summary>
    Private _expenseRow As DataRow
    ''' <summary>
    ''' Only the Update branch of Save uses this. Insert builds its own Expense for the chosen date.
    ''' </summary>
    Private _expenses As Expense

    ''' <summary>Property to indicate which mode the form should be displayed. Needed in the load event</summary>
    Public Property Mode() As Database.TransactionType
        Get
            Return _mode
        End Get
        Set(ByVal Value As Database.TransactionType)
            _mode = Value
        End Set
    End Property

    ''' <summary>Property for passing the selected row.</summary>
    Public Property ExpenseRow() As DataRow
        Get
            Return _expenseRow
        End Get
        Set(ByVal Value As DataRow)
            _expenseRow = Value
        End Set
    End Property

    ''' <summary>
    ''' Insert mode never reads this property.
    ''' </summary>
    Public Property Expenses() As Expense
        Get
            Return _expenses
        End Get
        Set(ByVal Value As Expense)
            _expenses = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' InitializeLanguage must come after InitializeComponent, because it sets the Text of controls
    ''' the designer code creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        InitializeLanguage()

    End Sub
    ''' <summary>
    ''' The date being entered. It starts as now for a new entry, SetUpdateRow replaces it with the
    ''' row's due date, and calendar clicks change it. It can carry a time of day, but Save writes
    ''' only yyyyMMdd.
    ''' </summary>
    Private currentDateTime As DateTime = DateTime.Now
    ''' <summary>In Update mode, the date the row was read with: its month file holds the row.</summary>
    Private rowDateTime As DateTime
    ''' <summary>
    ''' Holds a category name. It also serves as the button ID, because SetCategories passes the
    ''' name as both ID and caption.
    ''' </summary>
    Private currentCategory As String = ""
    ''' <summary>
    ''' Copied from the clicked category button, so choosing a category also sets the payee.
    ''' </summary>
    Private currentPayee As String = ""
    Private currentAddlInfo As String = ""
    ''' <summary>
    ''' Holds a value from the "value" column of Utils.Category_Types. SetInfo compares each type
    ''' button against it.
    ''' </summary>
    Private currentType As String = ""
    ''' <summary>
    ''' One flag with two uses, Cancel and the foreign currency combo. Each user clears it after a
    ''' single pass.
    ''' </summary>
    Private ignore As Boolean = False
#Region " Form Level Events "

    ''' <summary>
    ''' The order matters here. Controls are built first, the status list is bound before
    ''' SetUpdateRow selects a status by value, and pageloading is cleared before SetDate so that
    ''' SetDate actually fills the calendar.
    ''' </summary>
    Private Sub ExpenseDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Also sets lblCurr to the local currency symbol. In Update mode SetUpdateRow later
        ' overwrites it with the row's currency.
        SetAmountControl()

        SetDateControl()

        ' Load category in view for fast loading
        Dim objCategory As New Category
        myCategoryView = objCategory.CategoriesView

        ' Set the datasource for status
        cbStatus.DataSource = Utils.Status_Types

        ' If this ran after SetDate, SetDate would return at once and the day cells would keep no
        ' dates.
        pageloading = False

        ' Reset the selected category
        CtrlCategoryButton.SelectedId = ""

        ' Runs after cbStatus is bound, since it selects the status by its value.
        If _mode = Database.TransactionType.Update Then SetUpdateRow()

        ' set to first tab; it is the first already, so no SelectedIndexChanged sets the date
        TabControl.SelectedIndex = 0
        ' Fills the month, the year and the day cells from currentDateTime, which in Update mode
        ' is already the row's due date.
        SetDate()

        ' reset cursor
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each caption is looked up in Resources by a fixed key. Labels that sit before a value get
    ''' ":" appended.
    ''' </summary>
    Private Sub InitializeLanguage()
        Me.TabDate.Text = Resources.ResourceString("Date")
        Me.TabInfo.Text = Resources.ResourceString("Info")
        Me.TabCategory.Text = Resources.ResourceString("Category")
        Me.TabAmount.Text = Resources.ResourceString("Amount")
        Me.TabSummary.Text = Resources.ResourceString("Summary")
        Me.Text = Resources.ResourceString("ExpenseDetails")
        Me.lblMonthYear.Text = Resources.ResourceString("MonthYear") & ":"
        Me.mnuCancel.Text = Resources.ResourceString("Cancel")
        Me.lblSunday.Text = Resources.ResourceString("DaySunday")
        Me.lblMonday.Text = Resources.ResourceString("DayMonday")
        Me.lblTuesday.Text = Resources.ResourceString("DayTuesday")
        Me.lblWednesday.Text = Resources.ResourceString("DayWednesday")
        Me.lblThursday.Text = Resources.ResourceString("DayThursday")
        Me.lblFriday.Text = Resources.ResourceString("DayFriday")
        Me.lblSaturday.Text = Resources.ResourceString("DaySaturday")
        Me.lblAmounts.Text = Resources.ResourceString("Amounts") & ":"
        Me.lblExpenseType.Text = Resources.ResourceString("ExpenseType") & ":"
        Me.lblAddlInfo.Text = Resources.ResourceString("AddlInfo") & ":"
        Me.lblStatus.Text = Resources.ResourceString("Status")
        Me.lblSubTitle.Text = Resources.ResourceString("ExpenseSummaryReport")
        Me.lblTypeSummary.Text = Resources.ResourceString("Type") & ":"
        Me.lblDateSummary.Text = Resources.ResourceString("Date") & ":"
        Me.lblCatSummary.Text = Resources.ResourceString("Category") & ":"
        Me.lblPayeeSummary.Text = Resources.ResourceString("Payee") & ":"
        Me.lblAmountSummary.Text = Resources.ResourceString("Amount") & ":"
        Me.lblForeignAmountSummary.Text = Resources.ResourceString("ForeignAmount") & ":"
        Me.lblAddlInfoSummary.Text = Resources.ResourceString("AddlInfoShort") & ":"
        Me.lblStatusSummary.Text = Resources.ResourceString("Status") & ":"
    End Sub


    ''' <summary>
    ''' The flag is True only after Cancel. Otherwise the entry is saved, and a False result cancels
    ''' the close so the user can correct the fields shown in the status bar, or try again after a
    ''' failed write. The flag is cleared on every pass, so one skipped save does not carry over to
    ''' the next close attempt.
    ''' </summary>
    Private Sub ExpenseDetails_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Both the summary Save button and the window's close button reach this point through
        ' Close.
        If Not ignore Then
            If Not Save() Then
                e.Cancel = True
            End If
        End If
        ignore = False
    End Sub

#End Region

#Region " Update Mode "

    ''' <summary>
    ''' dueDate is stored as yyyyMMdd text, the format Save writes. Characters 1–4, 5–6 and 7–8 are
    ''' taken as year, month and day, and converted to the Integer arguments of the constructor.
    ''' </summary>
    Private Sub SetUpdateRow()
        currentDateTime = New DateTime( _
                            Mid(_expenseRow("dueDate").ToString, 1, 4), _
                            Mid(_expenseRow("dueDate").ToString, 5, 2), _
                            Mid(_expenseRow("dueDate").ToString, 7, 2))
        ' Kept separate from currentDateTime, which calendar clicks can change before Save.
        rowDateTime = currentDateTime
        ' Setting the shared selection here lets SetCategories highlight the button when the
        ' category tab is first shown.
        CtrlCategoryButton.SelectedId = _expenseRow("category").ToString
        currentCategory = _expenseRow("category").ToString
        currentPayee = _expenseRow("payee").ToString
        ' Blank amounts are saved as "0.00" through CheckMandatoryFields, so "0.00" is turned back
        ' into an empty label here. The keypad then starts from nothing, and the summary shows no
        ' amount.
        If _expenseRow("amount").ToString = "0.00" Then
            lblAmountValue.Text = ""
        Else
            lblAmountValue.Text = _expenseRow("amount").ToString
        End If
        lblCurr.Text = _expenseRow("currency").ToString
        If _expenseRow("foreign_amount").ToString = "0.00" Then
            lblAmountValueForeign.Text = ""
        Else
            lblAmountValueForeign.Text = _expenseRow("foreign_amount").ToString
        End If
        lblForeignCurr.Text = _expenseRow("foreign_currency").ToString
        txtAddlInfo.Text = _expenseRow("additionalinfo").ToString
        ' Selects the entry of Utils.Status_Types whose value matches the stored text.
        cbStatus.SelectedValue = _expenseRow("status").ToString

        ' The type is kept only in the field. The Info tab builds its buttons from it each time it
        ' is shown.
        currentType = _expenseRow("type").ToString
    End Sub

#End Region

#Region " Tabs Handling "

    ''' <summary>
    ''' Each case looks up its page by reference. The fixed indexes 1 to 4 set by the other handlers
    ''' depend on the designer's tab order instead. The Amount tab needs no refresh, because the
    ''' keypad is built once and the labels keep their values.
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        Select Case TabControl.SelectedIndex
            Case TabControl.TabPages.IndexOf(Me.TabDate)
                SetDate()
            Case TabControl.TabPages.IndexOf(Me.TabCategory)
                SetCategories()
            Case TabControl.TabPages.IndexOf(Me.TabAmount)
            Case TabControl.TabPages.IndexOf(Me.TabInfo)
                SetInfo()
            Case TabControl.TabPages.IndexOf(Me.TabSummary)
                SetSummary()
        End Select
    End Sub

#End Region

#Region " Category Tab "
    ''' <summary>
    ''' Rebuilds one page of category buttons. It removes the previous page, works out the page's
    ''' last index, lays the buttons out three per row, and highlights the selected category if it
    ''' is on this page.
    ''' </summary>
    Private Sub SetCategories()
        Dim i As Integer
        Dim endOfList As Integer
        Dim firstLeft As Integer = 5
        Dim buttonTop As Integer = 8
        Dim buttonLeft As Integer = firstLeft
        Dim numCol As Integer = 3
        ' Old buttons are collected first and removed afterwards. Removing them inside the index
        ' loop would shift the later controls down and skip some.
        Dim removeControl As New ArrayList()


        ' Remove control
        For x As Integer = 0 To Me.panelCat.Controls.Count - 1
            Dim ctrl0 As Control = CType(Me.panelCat.Controls.Item(x), Control)
            Dim ctrlType As Type = ctrl0.GetType
            'Get the class information objets from the control object <ctrl0>
            If ctrlType.Name = "CtrlCategoryButton" Then
                'Add the class informations to the ArrayList <removeControl>
                removeControl.Add(ctrl0)
            End If
        Next

        For x As Integer = 0 To removeControl.Count - 1
            Me.panelCat.Controls.Remove(CType(removeControl.Item(x), Control))
        Next

        ' With 20 categories and a start of 18, 18 + 9 = 27 is more than 20, so endOfList is 20
        ' and the page holds two buttons.
        If (categoryStartPoint + maxCategoriesPerPage) <= myCategoryView.Count Then
            endOfList = categoryStartPoint + maxCategoriesPerPage
        Else
            endOfList = myCategoryView.Count
        End If
        For i = categoryStartPoint To endOfList - 1
            ' The first button of a page stays at (5, 8). Each later one moves 80 px right, or
            ' starts a new row 55 px lower.
            If i > categoryStartPoint Then
                ' The test uses the absolute index. Because pages start at multiples of 9, and so
                ' of 3, rows still break after every third button. With a start of 9: 9 is at left
                ' 5, 10 at 85, 11 at 165, and 12 wraps to top 63.
                If (i Mod numCol) = 0 Then
                    buttonTop += 55
                    buttonLeft = firstLeft
                Else
                    buttonLeft += 80
                End If
            End If

            ' The category name is both the button's ID and its caption. The payee from the view
            ' travels with the button.
            Dim categoryButton As New CtrlCategoryButton(myCategoryView(i)("name").ToString, myCategoryView(i)("name").ToString, myCategoryView(i)("payee").ToString)
            categoryButton.Location = New System.Drawing.Point(buttonLeft, buttonTop)
            categoryButton.Size = New System.Drawing.Size(70, 50)
            AddHandler categoryButton.ItemClicked, AddressOf CategorySelected

            Me.panelCat.Controls.Add(categoryButton)
        Next

        ' Restores the held category as the shared selection, so the highlight survives paging
        ' away and back.
        If Len(Trim(currentCategory)) > 0 Then
            CtrlCategoryButton.SelectedId = currentCategory
        End If

        ' Only the first button whose ID matches is highlighted. If the category is on another
        ' page, nothing is marked.
        If CtrlCategoryButton.SelectedId <> "" Then
            For x As Integer = 0 To Me.panelCat.Controls.Count - 1
                Dim ctrl0 As Control = CType(Me.panelCat.Controls.Item(x), Control)
                Dim ctrlType As Type = ctrl0.GetType
                'Get the class information objets from the control object <ctrl0>
                If ctrlType.Name = "CtrlCategoryButton" Then
                    Dim cc As CtrlCategoryButton = CType(ctrl0, CtrlCategoryButton)
                    If cc.ID = CtrlCategoryButton.SelectedId Then
                        cc.Selected = True
                        Exit For
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Raised by a category button with its ID. It clears the old highlight, marks the new one,
    ''' copies the name and payee into the fields, and moves to tab index 2.
    ''' </summary>
    Public Sub CategorySelected(ByVal id As String)
        ' Reset the selected category
        If CtrlCategoryButton.SelectedId <> "" Then
            For x As Integer = 0 To Me.panelCat.Controls.Count - 1
                Dim ctrl0 As Control = CType(Me.panelCat.Controls.Item(x), Control)
                Dim ctrlType As Type = ctrl0.GetType
                'Get the class information objets from the control object <ctrl0>
                If ctrlType.Name = "CtrlCategoryButton" Then
                    Dim cc As CtrlCategoryButton = CType(ctrl0, CtrlCategoryButton)
                    If cc.ID = CtrlCategoryButton.SelectedId Then
                        cc.Selected = False
                        Exit For
                    End If
                End If
            Next
        End If

        ' The clicked button is found by ID among the buttons on the current page.
        For x As Integer = 0 To Me.panelCat.Controls.Count - 1
            Dim ctrl0 As Control = CType(Me.panelCat.Controls.Item(x), Control)
            Dim ctrlType As Type = ctrl0.GetType
            'Get the class information objets from the control object <ctrl0>
            If ctrlType.Name = "CtrlCategoryButton" Then
                Dim cc As CtrlCategoryButton = CType(ctrl0, CtrlCategoryButton)
                If cc.ID = id Then
                    cc.Selected = True
                    CtrlCategoryButton.SelectedId = id
                    currentCategory = cc.Name
                    currentPayee = cc.Payee
                    Exit For
                End If
            End If
        Next

        ' DoEvents lets the tab switch paint before the click handler returns.
        TabControl.SelectedIndex = 2
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Pressing shifts the image 3 px down and right. Releasing moves it back, and the page changes
    ''' only on release.
    ''' </summary>
    Private Sub pbNext_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbNext.MouseDown
        pbNext.Top += 3
        pbNext.Left += 3
        Application.DoEvents()
    End Sub

    Private Sub pbNext_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbNext.MouseUp
        pbNext.Top -= 3
        pbNext.Left -= 3
        Application.DoEvents()
        ' The start advances only if another page exists. With 20 categories it goes 0, then 9,
        ' then 18; after that 27 is not below 20, so it stays at 18 and the same page is redrawn.
        If (categoryStartPoint + maxCategoriesPerPage) < myCategoryView.Count Then
            categoryStartPoint = categoryStartPoint + maxCategoriesPerPage
        End If
        SetCategories()
    End Sub

    Private Sub pbPrev_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbPrev.MouseDown
        pbPrev.Top += 3
        pbPrev.Left += 3
        Application.DoEvents()
    End Sub

    Private Sub pbPrev_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbPrev.MouseUp
        pbPrev.Top -= 3
        pbPrev.Left -= 3
        Application.DoEvents()
        ' Going back stops at 0, so the start never becomes negative.
        If (categoryStartPoint - maxCategoriesPerPage) >= 0 Then
            categoryStartPoint = categoryStartPoint - maxCategoriesPerPage
        End If
        SetCategories()
    End Sub

#End Region

#Region " Amount Tab "

    ''' <summary>
    ''' Builds the 14 keypad buttons once, at load. Each button's ID and caption come from the two
    ''' parallel lists, which hold the same keys here. The separator key uses the culture's currency
    ''' decimal separator, the same text NumberPadSelected compares against.
    ''' </summary>
    Private Sub SetAmountControl()
        Dim i As Integer
        Dim buttonLeft As Integer = 12
        Dim numCol As Integer = 4
        Dim buttonTop As Integer = 3
        Dim valueArray As New ArrayList()
        Dim textArray As New ArrayList()
        Dim separator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator

        lblCurr.Text = Resources.CurrencySymbol

        valueArray.Add("7")
        valueArray.Add("8")
        valueArray.Add("9")
        valueArray.Add("Undo")
        valueArray.Add("4")
        valueArray.Add("5")
        valueArray.Add("6")
        valueArray.Add("Clear")
        valueArray.Add("1")
        valueArray.Add("2")
        valueArray.Add("3")
        valueArray.Add("Next")
        valueArray.Add(separator)
        valueArray.Add("0")

        textArray.Add("7")
        textArray.Add("8")
        textArray.Add("9")
        textArray.Add("Undo")
        textArray.Add("4")
        textArray.Add("5")
        textArray.Add("6")
        textArray.Add("Clear")
        textArray.Add("1")
        textArray.Add("2")
        textArray.Add("3")
        textArray.Add("Next")
        textArray.Add(separator)
        textArray.Add("0")

        ' The keypad is 14 buttons in a four-column grid, 55 px apart from (12, 3). The last row
        ' holds the decimal separator and 0.
        For i = 1 To 14

            ' An entry with empty text would get no button but would still use up a grid slot,
            ' because the position step below runs for every i.
            If Len(valueArray(i - 1)) > 0 Then
                Dim myButton As New CtrlNumberButton(valueArray(i - 1).ToString, textArray(i - 1).ToString)
                myButton.BackColorSelected = Color.Bisque
                ' The colour depends on the key's role: green for Next, red for Clear, orange for
                ' Undo, tan for the separator, and beige for digits.
                If textArray(i - 1).ToString = "Next" Then
                    myButton.BackColor = Color.LightGreen
                ElseIf textArray(i - 1).ToString = "Clear" Then
                    myButton.BackColor = Color.Red
                ElseIf textArray(i - 1).ToString = "Undo" Then
                    myButton.BackColor = Color.Orange
                ElseIf textArray(i - 1).ToString = separator Then
                    myButton.BackColor = Color.Tan
                Else
                    myButton.BackColor = Color.Beige
                End If
                myButton.LineColor = Color.Black
                myButton.Location = New System.Drawing.Point(buttonLeft, buttonTop)
                myButton.Size = New System.Drawing.Size(50, 50)
                myButton.Invalidate()
                AddHandler myButton.ItemClicked, AddressOf NumberPadSelected
                Me.TabAmount.Controls.Add(myButton)
            End If

            ' Positions advance 55 px per key and wrap after keys 4, 8 and 12. Row 1 sits at left
            ' 12, 67, 122 and 177 with top 3. Rows then drop to tops 58, 113 and 168, and the last
            ' row holds only the separator at 12 and 0 at 67.
            If (i Mod numCol) = 0 Then
                buttonTop += 55
                buttonLeft = 12
            Else
                buttonLeft += 55
            End If

        Next

    End Sub

    ''' <summary>
    ''' Chooses the local or foreign amount label from the radio buttons, defaulting to local when
    ''' neither is checked. It then edits that label's text: Undo drops the last character, Clear
    ''' empties it, Next moves to tab index 3, and any other key is appended.
    ''' </summary>
    Public Sub NumberPadSelected(ByVal id As String)
        Dim lblvalue As Label
        Dim separator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        If rbLocal.Checked Then
            lblvalue = lblAmountValue
        ElseIf rbForeign.Checked Then
            lblvalue = lblAmountValueForeign
        Else
            lblvalue = lblAmountValue
        End If
        If id = "Undo" Then
            If Len(lblvalue.Text) > 0 Then
                lblvalue.Text = lblvalue.Text.Substring(0, Len(lblvalue.Text) - 1)
            End If
        ElseIf id = "Clear" Then
            ' logic for clear
            lblvalue.Text = ""
        ElseIf id = "Next" Then
            TabControl.SelectedIndex = 3
            Application.DoEvents()
        ElseIf Not (id = separator) Or ((id = separator) And (lblvalue.Text.IndexOf(separator) < 0)) Then
            Dim pos As Integer = lblvalue.Text.IndexOf(separator)
            ' This allows at most two digits after the separator, the key the keypad sends. For
            ' "12.34", pos = 2 and 5 - 2 = 3, so a further digit is dropped.
            If (pos >= 0) AndAlso (Len(lblvalue.Text) - pos) >= 3 Then Exit Sub
            lblvalue.Text += id
        End If

    End Sub

#End Region

#Region " Date Tab "

    ''' <summary>
    ''' Builds the month list, the year list and the 42 day cells once, from Load, while pageloading
    ''' is still set. SetDays later gives the cells their dates.
    ''' </summary>
    Public Sub SetDateControl()
        Dim i As Integer
        Dim dayTop As Integer = 38
        Dim firstLeft As Integer = 1
        Dim daysPerRow As Integer = 7
        Dim dayLeft As Integer = 1
        Dim colWidth As Integer = 35
        Dim colHeight As Integer = 31

        Dim table As New DataTable("months")

        table.Columns.Add("month", System.Type.GetType("System.String"))
        table.Columns.Add("id", System.Type.GetType("System.Single"))

        ' Create fixed months
        Dim monthRow As DataRow
        For i = 1 To 12
            monthRow = table.NewRow
            ' Month names come from the current culture, and each row's id holds the month number
            ' from 1 to 12.
            monthRow("month") = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(i)
            monthRow("id") = i
            table.Rows.Add(monthRow)
        Next
        ' Set month combobox
        cbMonth.DataSource = table
        'Set the attribute to be shown in combobox 
        cbMonth.DisplayMember = "month"
        'Set the value for each row 
        cbMonth.ValueMember = "id"

        ' Create fixed years, up to fifteen years past the current one
        For i = 1970 To DateTime.Now.Year + 15
            ' Years are added as Integer items. SetDate writes the year as text, and SetDays reads
            ' it back with CInt.
            cbYear.Items.Add(i)
        Next

        ' Create days
        For i = 1 To arrDayControls.Length
            ' Day cells overlap their neighbours by 1 px, stepping 34 px across and 30 px down,
            ' seven per row.
            arrDayControls(i - 1) = New CtrlDayButton(i.ToString, "")
            arrDayControls(i - 1).Size = New System.Drawing.Size(colWidth, colHeight)
            arrDayControls(i - 1).Location = New System.Drawing.Point(dayLeft, dayTop)

            If (i Mod daysPerRow) = 0 Then
                dayTop += colHeight - 1
                dayLeft = firstLeft
            Else
                dayLeft += colWidth - 1
            End If
            AddHandler arrDayControls(i - 1).ItemClicked, AddressOf CalendarDaySelected
            Me.TabDate.Controls.Add(arrDayControls(i - 1))
        Next
    End Sub

    ''' <summary>
    ''' Copies currentDateTime into the combos and redraws the grid. It runs at load and whenever
    ''' the date tab is selected, so browsing other months without clicking a day returns to the
    ''' held date on the next visit.
    ''' </summary>
    Public Sub SetDate()
        If Not pageloading Then
            dateinitializing = True
            ' The id column of the months table holds Singles, which an Integer does not equal.
            Me.cbMonth.SelectedValue = CSng(Me.currentDateTime.Month)
            Me.cbYear.Text = currentDateTime.Year.ToString
            dateinitializing = False
            ' Called once, after both combos hold the new month and year.
            SetDays()
        End If
    End Sub

#End Region

#Region "Days "

    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 42 slots, six weeks.
    ''' </summary>
    Private arrDayControls(41) As CtrlDayButton

    ''' <summary>
    ''' Fills the 42 cells starting from the Sunday on or before the 1st of the chosen month.
    ''' DayOfWeek counts from Sunday as 0, so if the 1st is a Wednesday (3), the first cell is 3
    ''' days earlier and the 1st is cell index 3.
    ''' </summary>
    Public Sub SetDays()

        Dim startDate As Date
        Dim firstCellDate As Date
        ' The month comes from the months table as a Single and is converted to Integer here.
        Dim theMonth As Integer = CType(Me.cbMonth.SelectedValue, Integer)
        Dim theYear As Integer = CInt(cbYear.Text)

        startDate = New Date(theYear, theMonth, 1)

        Dim subtractTime As System.TimeSpan = New System.TimeSpan(CInt(startDate.DayOfWeek), 0, 0, 0)
        firstCellDate = startDate.Subtract(subtractTime)

        ' 42 cells give six weeks, enough for a month that starts late in the week. Cells outside
        ' the chosen month are greyed but still selectable.
        For x As Integer = 0 To arrDayControls.Length - 1

            Dim dt As Date = firstCellDate.AddDays(x)
            ' The caption shows only the day number, while Value keeps the full date that a click
            ' reads.
            arrDayControls(x).Name = dt.Day.ToString
            arrDayControls(x).Value = dt
            If dt.Month = startDate.Month And dt.Year = startDate.Year Then
                arrDayControls(x).BackColor = Color.White
            Else
                arrDayControls(x).BackColor = Color.LightGray
            End If

            ' Set current dt
            If dt.Equals(New Date(System.DateTime.Now.Year, System.DateTime.Now.Month, System.DateTime.Now.Day)) Then
                arrDayControls(x).Marked = True
            Else
                arrDayControls(x).Marked = False
            End If

            ' The held date is rebuilt without its time before comparing, since currentDateTime
            ' taken from now carries a time of day.
            If dt.Equals(New Date(Me.currentDateTime.Year, Me.currentDateTime.Month, Me.currentDateTime.Day)) Then
                arrDayControls(x).Selected = True
            Else
                arrDayControls(x).Selected = False
            End If

        Next

    End Sub

    ''' <summary>
    ''' id is read as the 1-based cell position, from 1 to 42, not as the day of the month. The date
    ''' itself comes from the cell's Value.
    ''' </summary>
    Public Sub CalendarDaySelected(ByVal id As String)
        ' Walks all 42 cells, selecting the clicked one and clearing the others. Clicking the cell
        ' that is already selected leaves currentDateTime as it was. A grey cell from a
        ' neighbouring month sets that month's date, which SetDate shows on the next visit. It
        ' then moves to tab index 1.
        For i As Integer = 0 To arrDayControls.Length - 1
            If CInt(id) - 1 = i Then
                If Not arrDayControls(i).Selected Then
                    arrDayControls(i).Selected = True
                    CtrlDayButton.SelectedId = id
                    currentDateTime = arrDayControls(CInt(id) - 1).Value
                End If
            Else
                If arrDayControls(i).Selected Then
                    arrDayControls(i).Selected = False
                End If
            End If
        Next
        TabControl.SelectedIndex = 1
        Application.DoEvents()
    End Sub

    Private Sub cbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMonth.SelectedIndexChanged
        ' Redraws the grid when the user changes the month. The held date changes only when a day
        ' is clicked.
        If Not pageloading And Not dateinitializing Then SetDays()
    End Sub

    Private Sub cbYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbYear.SelectedIndexChanged
        ' Works the same way as the month handler, for the year.
        If Not pageloading And Not dateinitializing Then SetDays()
    End Sub
#End Region

#Region " Info Tab "
    ''' <summary>
    ''' Rebuilds the two type buttons from the first two rows of Utils.Category_Types, using "value"
    ''' as the ID and "name" as the caption. It marks the one that equals currentType. The table
    ''' must have at least two rows.
    ''' </summary>
    Private Sub SetInfo()
        Dim removeControl As New ArrayList()
        For x As Integer = 0 To Me.TabInfo.Controls.Count - 1
            Dim ctrl0 As Control = CType(Me.TabInfo.Controls.Item(x), Control)
            Dim ctrlType As Type = ctrl0.GetType
            'Get the class information objets from the control object <ctrl0>
            If ctrlType.Name = "CtrlTypeButton" Then
                'Add the class informations to the ArrayList <removeControl>
                removeControl.Add(ctrl0)
            End If
        Next
        For x As Integer = 0 To removeControl.Count - 1
            Me.TabInfo.Controls.Remove(CType(removeControl.Item(x), Control))
        Next

        Dim types As DataTable = Utils.Category_Types
        Dim trxButton0 As CtrlTypeButton
        trxButton0 = New CtrlTypeButton(types.Rows(0)("value").ToString, types.Rows(0)("name").ToString, "")
        trxButton0.Location = New System.Drawing.Point(92, 10)
        trxButton0.Size = New System.Drawing.Size(70, 50)
        ' A button is highlighted only when its value matches the held type, so no button is
        ' marked for a new entry.
        If types.Rows(0)("value").ToString = currentType Then trxButton0.Selected = True
        AddHandler trxButton0.ItemClicked, AddressOf TypeSelected

        Me.TabInfo.Controls.Add(trxButton0)

        Dim trxButton1 As CtrlTypeButton
        trxButton1 = New CtrlTypeButton(types.Rows(1)("value").ToString, types.Rows(1)("name").ToString, "")
        trxButton1.Location = New System.Drawing.Point(166, 10)
        trxButton1.Size = New System.Drawing.Size(70, 50)
        If types.Rows(1)("value").ToString = currentType Then trxButton1.Selected = True
        AddHandler trxButton1.ItemClicked, AddressOf TypeSelected

        Me.TabInfo.Controls.Add(trxButton1)

        ' Sets the shared selection so TypeSelected can find and clear the highlighted button on
        ' the next click.
        If Len(Trim(currentType)) > 0 Then
            CtrlTypeButton.SelectedId = currentType
        End If

    End Sub
    ''' <summary>
    ''' Works like CategorySelected but stays on the current tab. It stores the button's ID as the
    ''' type.
    ''' </summary>
    Public Sub TypeSelected(ByVal id As String)

        ' Reset the selected type
        If CtrlTypeButton.SelectedId <> "" Then
            For x As Integer = 0 To Me.TabInfo.Controls.Count - 1
                Dim ctrl0 As Control = CType(Me.TabInfo.Controls.Item(x), Control)
                Dim ctrlType As Type = ctrl0.GetType
                'Get the class information objets from the control object <ctrl0>
                If ctrlType.Name = "CtrlTypeButton" Then
                    Dim cc As CtrlTypeButton = CType(ctrl0, CtrlTypeButton)
                    If cc.ID = CtrlTypeButton.SelectedId Then
                        cc.Selected = False
                        Exit For
                    End If
                End If
            Next
        End If

        For x As Integer = 0 To Me.TabInfo.Controls.Count - 1
            Dim ctrl0 As Control = CType(Me.TabInfo.Controls.Item(x), Control)
            Dim ctrlType As Type = ctrl0.GetType
            'Get the class information objets from the control object <ctrl0>
            If ctrlType.Name = "CtrlTypeButton" Then
                Dim cc As CtrlTypeButton = CType(ctrl0, CtrlTypeButton)
                If cc.ID = id Then
                    cc.Selected = True
                    CtrlTypeButton.SelectedId = id
                    currentType = cc.ID
                    Exit For
                End If
            End If
        Next
        Application.DoEvents()
    End Sub
#End Region

#Region " Summary Tab "
    Private Sub SetSummary()
        ' The stored type value is turned into its display name through Utils.CategoryByID.
        Me.lblSummaryType.Text = Utils.CategoryByID(currentType)
        Me.lblSummaryDate.Text = currentDateTime.ToShortDateString
        Me.lblSummaryCategory.Text = currentCategory.ToString
        Me.lblSummaryPayee.Text = currentPayee.ToString
        ' Amounts are shown with two decimals through CDbl and the "F" format, so "12.5" shows as
        ' "12.50". An empty label stays blank instead of showing zero.
        If Len(Trim(lblAmountValue.Text)) > 0 Then
            Me.lblSummaryAmountOfExpense.Text = CDbl(lblAmountValue.Text).ToString("F") & " " & lblCurr.Text
        Else
            Me.lblSummaryAmountOfExpense.Text = ""
        End If
        If Len(Trim(lblAmountValueForeign.Text)) > 0 Then
            Me.lblSummaryAmountOfExpenseForeign.Text = CDbl(lblAmountValueForeign.Text).ToString("F") & " " & lblForeignCurr.Text
        Else
            Me.lblSummaryAmountOfExpenseForeign.Text = ""
        End If
        ' The summary's info box can be edited too. Its LostFocus handler writes the trimmed text
        ' back into currentAddlInfo.
        Me.txtSummaryAddlInfo.Text = currentAddlInfo.ToString
        Me.lblSummaryStatus.Text = cbStatus.Text()
    End Sub

#End Region

#Region " Info and Summary Tab "

    Private Sub pbAddlInfoNext_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbAddlInfoNext.MouseDown
        pbAddlInfoNext.Top += 3
        pbAddlInfoNext.Left += 3
        Application.DoEvents()
    End Sub

    Private Sub pbAddlInfoNext_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbAddlInfoNext.MouseUp
        pbAddlInfoNext.Top -= 3
        pbAddlInfoNext.Left -= 3
        Application.DoEvents()
        ' Releasing moves to tab index 4, from which SetSummary fills the summary.
        TabControl.SelectedIndex = 4
        Application.DoEvents()
    End Sub

    Private Sub txtAddlInfo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddlInfo.TextChanged
        ' Kept in a field so SetSummary and Save read the latest text without touching the
        ' control.
        currentAddlInfo = Me.txtAddlInfo.Text
    End Sub

    Private Sub pbSummarySave_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSummarySave.MouseDown
        pbSummarySave.Top += 3
        pbSummarySave.Left += 3
        Application.DoEvents()
    End Sub

    Private Sub pbSummarySave_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSummarySave.MouseUp
        pbSummarySave.Top -= 3
        pbSummarySave.Left -= 3
        Application.DoEvents()

        ' The save itself happens in Closing. If Save fails there, the close is cancelled and the
        ' form stays open.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds or updates the expense row from the fields and the amount labels, and returns whether
    ''' the write succeeded. Closing uses the result to decide whether the form may close.
    ''' </summary>
    Private Function Save() As Boolean
        Dim saved As Boolean = False
        Cursor.Current = Cursors.WaitCursor
        ' Moving focus to the form ends any edit in txtSummaryAddlInfo, so its LostFocus copies
        ' the text into currentAddlInfo before the row is filled.
        Me.Focus()
        ' Besides validating, this fills blank amounts with "0.00", so the CDbl calls below always
        ' receive text.
        If CheckMandatoryFields() Then
            If Mode = Database.TransactionType.Insert Then
                ' Get a new expense line
                Dim objExpense As New Expense
                ' If reading the expenses for the chosen date fails, no row is built and saved
                ' stays False, so the error box below appears.
                If objExpense.ReadExpenses(currentDateTime) Then
                    ' Create new Row
                    Dim newRow As DataRow = objExpense.Expenses.NewRow
                    ' Add data to the new row
                    newRow.Item("id") = Configuration.UserName & "_" & System.DateTime.Now.ToString("yyyMMddHHmmss")
                    newRow.Item("updatedDate") = System.DateTime.Now.ToString
                    ' Stored as yyyyMMdd, the form SetUpdateRow parses back into a date.
                    newRow.Item("dueDate") = currentDateTime.ToString("yyyyMMdd")
                    newRow.Item("type") = currentType
                    newRow.Item("category") = currentCategory.ToString
                    newRow.Item("payee") = currentPayee.ToString
                    ' Amounts are stored as two-decimal text through the "F" format.
                    newRow.Item("amount") = CDbl(lblAmountValue.Text).ToString("F")
                    newRow.Item("currency") = lblCurr.Text.ToString
                    newRow.Item("foreign_amount") = CDbl(lblAmountValueForeign.Text).ToString("F")
                    newRow.Item("foreign_currency") = lblForeignCurr.Text.ToString
                    newRow.Item("additionalInfo") = currentAddlInfo.ToString
                    ' Stores the status value from the bound list, not the text shown for it.
                    newRow.Item("status") = CStr(cbStatus.SelectedValue).ToString
                    ' Ad the row
                    saved = objExpense.Add(currentDateTime, newRow)
                End If
                ' On failure the user sees E005, and the False result keeps the form open.
                If Not saved Then MsgBox(Resources.ResourceString("E005"))
            ElseIf Mode = Database.TransactionType.Update Then
                ' The caller's row is edited in place, then handed to Change with the date it was
                ' read with.
                ExpenseRow.Item("updatedDate") = System.DateTime.Now.ToString
                ExpenseRow.Item("dueDate") = currentDateTime.ToString("yyyyMMdd")
                ExpenseRow.Item("type") = currentType
                ExpenseRow.Item("category") = currentCategory.ToString
                ExpenseRow.Item("payee") = currentPayee.ToString
                ExpenseRow.Item("amount") = CDbl(lblAmountValue.Text).ToString("F")
                ExpenseRow.Item("currency") = lblCurr.Text.ToString
                ExpenseRow.Item("foreign_amount") = CDbl(lblAmountValueForeign.Text).ToString("F")
                ExpenseRow.Item("foreign_currency") = lblForeignCurr.Text.ToString
                ExpenseRow.Item("additionalInfo") = currentAddlInfo.ToString
                ExpenseRow.Item("status") = CStr(cbStatus.SelectedValue).ToString
                ' Update mode needs Expenses and ExpenseRow set by the caller before the form is
                ' shown. Expenses is written back to the month file it was read from.
                saved = _expenses.Change(rowDateTime, ExpenseRow)
                If Not saved Then MsgBox(Resources.ResourceString("E005"))
            Else
                ' With neither mode set, nothing is written.
                Return False
            End If
        Else
            ' The wait cursor is reset on every return path.
            Cursor.Current = Cursors.Default
            Return False
        End If
        Cursor.Current = Cursors.Default
        Return saved
    End Function

    ''' <summary>
    ''' Fills blank amounts with "0.00" as a side effect. It then checks the category before the
    ''' type and puts the first missing one's message, E003 or E004, in the status bar.
    ''' </summary>
    Private Function CheckMandatoryFields() As Boolean
        If Len(Trim(lblAmountValue.Text)) = 0 Then lblAmountValue.Text = "0.00"
        If Len(Trim(lblAmountValueForeign.Text)) = 0 Then lblAmountValueForeign.Text = "0.00"

        If Len(Me.currentCategory) = 0 Then
            Me.StatusBar.Text = Resources.ResourceString("E003")
            Return False
        End If

        If Len(Me.currentType) = 0 Then
            Me.StatusBar.Text = Resources.ResourceString("E004")
            Return False
        End If
        Return True
    End Function

    Private Sub txtSummaryAddlInfo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSummaryAddlInfo.LostFocus
        ' Stored trimmed, unlike the text copied from txtAddlInfo.
        currentAddlInfo = Trim(Me.txtSummaryAddlInfo.Text)
    End Sub


#End Region

    Private Sub rbForeign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbForeign.CheckedChanged
        ' Shows the currency list only when Foreign is turned on. Focusing it triggers the
        ' GotFocus reset below.
        If rbForeign.Checked Then
            cbForeignCurrency.Visible = True
            cbForeignCurrency.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resetting to the blank item raises SelectedIndexChanged. The flag stops that handler from
    ''' copying the blank into lblForeignCurr and hiding the combo. The same flag also tells Closing
    ''' to skip saving, so it is cleared here too: the blank may be selected already, and then no
    ''' SelectedIndexChanged comes to clear it.
    ''' </summary>
    Private Sub cbForeignCurrency_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbForeignCurrency.GotFocus
        ignore = True
        cbForeignCurrency.SelectedIndex = 0
        ignore = False
    End Sub

    Private Sub cbForeignCurrency_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbForeignCurrency.LostFocus
        ' The list hides whenever focus leaves it, whether or not a currency was chosen.
        cbForeignCurrency.Visible = False
    End Sub

    Private Sub cbForeignCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbForeignCurrency.SelectedIndexChanged
        ' A real choice by the user is copied into lblForeignCurr and the list is hidden. The
        ' reset made in GotFocus is skipped.
        If (Not ignore) Then
            lblForeignCurr.Text = cbForeignCurrency.Text
            cbForeignCurrency.Visible = False
        End If
        ignore = False
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        ' Avoid saving in the close event
        ignore = True
        Me.Close()
    End Sub

    Private Sub lblAmountValueForeign_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAmountValueForeign.TextChanged
        ' Each keypad change to the foreign amount hides the currency list if it is still showing.
        cbForeignCurrency.Visible = False
    End Sub
End Class
End Namespace
