Imports Quabetor.Tools

''' <summary>
''' The program's start: makes the folders, lookup files and settings the screens expect, then shows
''' the main list.
''' </summary>
Public Module Main

    Public Sub Main()
        Prepare()
        Application.Run(New UI.ListExpenses)
    End Sub

    Public Sub Prepare()
        Database.CheckDataFolderOrCreate("data")
        Database.CheckDataFolderOrCreate("lookup")
        Database.CheckCategoriesDatabaseOrCreate()
        Database.CheckPayeesDatabaseOrCreate()
        If Not Configuration.ReadSettings() Then Configuration.CreateSettings()
    End Sub

End Module
