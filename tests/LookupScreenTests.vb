Imports Quabetor.Classes
Imports Quabetor.UI

Public Class PayeeScreenTests
    Inherits DataTest

    Private Shared Sub Save(ByVal screen As MgtPayees, ByVal name As String, ByVal address As String)
        screen.txtName.Text = name
        screen.txtAddress.Text = address
        screen.cmdAdd.PerformClick()
    End Sub

    <Fact>
    Public Sub PayeesAreAddedEditedAndRemovedThroughTheScreen()
        Dim screen As New MgtPayees
        screen.Show()
        Save(screen, "Shop", "Main Street")
        Save(screen, "Bakery", "")
        ' Bakery sorts before Shop, so it is grid row 0.
        Assert.Equal("Bakery", screen.dgPayees(0, 0))
        Assert.Contains("<address>Main Street</address>", FileText("lookup\payees.xml"))

        ' Row 1 is Shop. Edit loads it into the boxes, so the next Save changes it instead of
        ' adding a row.
        screen.dgPayees.CurrentRowIndex = 1
        screen.mnuEdit.PerformClick()
        Assert.Equal("Shop", screen.txtName.Text)
        Save(screen, "Shop", "High Street")
        Assert.Contains("<address>High Street</address>", FileText("lookup\payees.xml"))
        Assert.DoesNotContain("Main Street", FileText("lookup\payees.xml"))

        ' Row 0 is Bakery, and removing it leaves one payee on show.
        screen.dgPayees.CurrentRowIndex = 0
        screen.mnuRemove.PerformClick()
        Assert.DoesNotContain("Bakery", FileText("lookup\payees.xml"))
        Assert.Equal(1, CType(screen.dgPayees.DataSource, DataView).Count)

        Dim before As String = FileText("lookup\payees.xml")
        ' A name of spaces only gives one message box and leaves the file unchanged.
        Assert.Single(Answering(Sub() Save(screen, "  ", "Nowhere")))
        Assert.Equal(before, FileText("lookup\payees.xml"))
        screen.Close()
    End Sub

    <Fact>
    Public Sub APickedPayeeIsSavedWithItsCategory()
        Dim screen As New MgtPayees
        screen.Show()
        Save(screen, "Shop", "Main Street")
        Save(screen, "Bakery", "")
        screen.Close()

        Dim categories As New MgtCategories
        categories.Show()
        categories.txtCat.Text = "Food"
        Dim picker As MgtPayees = Nothing
        ' The button opens the payee screen in picker mode. Sorted row 1 is Shop, and tapping it
        ' closes the picker with Yes.
        Answering(Sub() Tap(categories.pbSelectPayee),
                  Sub(f)
                      picker = CType(f, MgtPayees)
                      Assert.Equal(MgtPayees.Mode.SelectPayee, picker.ScreenMode)
                      TapRow(picker.dgPayees, 1)
                  End Sub)
        Assert.Equal(DialogResult.Yes, picker.DialogResult)
        Assert.Equal("Shop", picker.SelectedPayee)
        Assert.Equal("Shop", categories.txtPayee.Text)

        ' The category is saved with the payee picked above.
        categories.cmdAdd.PerformClick()
        Assert.Equal("Shop", New Category().CategoriesView()(0)("payee"))

        ' Closing the picker without a tap returns "", which clears the payee box.
        Answering(Sub() Tap(categories.pbSelectPayee))
        Assert.Equal("", categories.txtPayee.Text)
        categories.Close()
    End Sub

End Class

Public Class CategoryScreenTests
    Inherits DataTest

    ''' <summary>
    ''' Returns the forms opened during Save; a refused name shows one message box.
    ''' </summary>
    Private Shared Function Save(ByVal screen As MgtCategories, ByVal name As String) As List(Of Form)
        screen.txtCat.Text = name
        Return Answering(AddressOf screen.cmdAdd.PerformClick)
    End Function

    <Fact>
    Public Sub CategoriesAreAddedRenamedAndRemovedAndBadNamesRefused()
        Dim screen As New MgtCategories
        screen.Show()
        Assert.Empty(Save(screen, "Food"))
        Assert.Empty(Save(screen, "Taxi"))
        ' A blank name, "Food " and the placeholder name are each refused with one message, and 2
        ' categories remain.
        Assert.Single(Save(screen, " "))
        Assert.Single(Save(screen, "Food "))
        Assert.Single(Save(screen, "DO-NOT-REMOVE"))
        Assert.Equal(2, CType(screen.dgCategories.DataSource, DataView).Count)

        ' Row 1 is Taxi. Renaming it to Food is refused, and renaming it to Cab changes that row,
        ' since Taxi is gone afterwards.
        screen.dgCategories.CurrentRowIndex = 1
        screen.mnuEdit.PerformClick()
        Assert.Single(Save(screen, "Food"))
        Assert.Empty(Save(screen, "Cab"))
        ' Cab now sorts first. Saving a row under its own name is accepted.
        screen.dgCategories.CurrentRowIndex = 0
        screen.mnuEdit.PerformClick()
        Assert.Empty(Save(screen, "Cab"))
        Assert.Contains("<name>Cab</name>", FileText("lookup\categories.xml"))
        Assert.DoesNotContain("Taxi", FileText("lookup\categories.xml"))

        screen.dgCategories.CurrentRowIndex = 0
        ' Removing row 0, Cab, leaves Food at row 0.
        screen.mnuRemove.PerformClick()
        Assert.Equal("Food", screen.dgCategories(0, 0))
        Assert.DoesNotContain("Cab", FileText("lookup\categories.xml"))
        screen.Close()
    End Sub

End Class
