' Keeps categories in an XML file at Database.DBCategoryPath, loaded into a DataSet whose first
' table is exposed as Categories. Reads reload the file, and each change writes the whole DataSet
' back and reloads it, so the exposed table is replaced after every write. Failures return False
' instead of throwing.
Imports Quabetor.Tools
Imports System
Imports System.Data
Imports System.Xml.Serialization

Namespace Classes
Public Class Category

#Region "Members"

    Private _dsCategories As DataSet
    Private _dtCategories As DataTable

    Public ReadOnly Property Categories() As DataTable
        Get
            Return _dtCategories
        End Get
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Check if categories exist
    ''' </summary>
    Public Function CheckIfCategoriesExist() As Boolean
        Try
            ' CategoriesView rereads the file, so a missing or unreadable file raises an exception
            ' that the Catch turns into False; a file holding only the DO-NOT-REMOVE row also
            ' counts as empty.
            Dim dv As DataView = CategoriesView()
            If dv.Count = 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Read categories
    ''' </summary>
    Public Function ReadCategories() As Boolean
        Try
            _dsCategories = New DataSet()
            _dsCategories.ReadXml(Database.DBCategoryPath)
            If Not _dsCategories Is Nothing Then
                _dtCategories = _dsCategories.Tables(0)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns Categories view
    ''' </summary>
    Public Function CategoriesView() As DataView
        ReadCategories()
        ' Hides the placeholder row named DO-NOT-REMOVE and sorts by name over the freshly loaded
        ' table.
        Dim dv As DataView = New DataView(Categories, "name <> 'DO-NOT-REMOVE'", "name ASC", DataViewRowState.CurrentRows)
        Return dv
    End Function

    ''' <summary>
    ''' Add Category
    ''' </summary>
    ''' <param name="row">Category row</param>
    Public Function Add(ByVal row As DataRow) As Boolean
        Try
            ' The row must belong to this table, for example from its NewRow; after the reload it
            ' sits in a table no longer exposed.
            _dtCategories.Rows.Add(row)
            _dsCategories.WriteXml(Database.DBCategoryPath)
            ReadCategories()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Remove Category
    ''' </summary>
    ''' <param name="row">Category row</param>
    Public Function Remove(ByVal row As DataRow) As Boolean
        Try
            _dtCategories.Rows.Remove(row)
            _dsCategories.WriteXml(Database.DBCategoryPath)
            ReadCategories()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Change Category
    ''' </summary>
    ''' <param name="row">Category row</param>
    Public Function Change(ByVal row As DataRow) As Boolean
        Try
            ' Saves edits the caller already made to rows of the current table; the row argument
            ' itself is not used.
            _dsCategories.WriteXml(Database.DBCategoryPath)
            ReadCategories()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


#End Region

End Class
End Namespace
