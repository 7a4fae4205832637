' Keeps the payee list in one XML file at Database.DBPayeePath, independent of any date.
' ReadPayees must run first to fill the cached DataSet and table. Add, Remove and Change each
' write the whole DataSet back and reload it, which replaces the cached table.
Imports System.Data
Imports Quabetor.Tools

Namespace Classes
Public Class Payee
    Private _dsPayees As DataSet
    Private _dtPayees As DataTable

    Public ReadOnly Property Payees() As DataTable
        Get
            Return _dtPayees
        End Get
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns True once the file is read. A missing or unreadable file, or one with no tables,
    ''' throws inside the Try and returns False.
    ''' </summary>
    Public Function ReadPayees() As Boolean
        Try
            _dsPayees = New DataSet()
            _dsPayees.ReadXml(Database.DBPayeePath)
            If Not _dsPayees Is Nothing Then
                _dtPayees = _dsPayees.Tables(0)

            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Add(ByVal row As DataRow) As Boolean
        Try
            _dtPayees.Rows.Add(row)
            _dsPayees.WriteXml(Database.DBPayeePath)
            ReadPayees()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Remove(ByVal row As DataRow) As Boolean
        Try
            _dtPayees.Rows.Remove(row)
            _dsPayees.WriteXml(Database.DBPayeePath)
            ReadPayees()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes edits already made in place on rows of Payees, then reloads the file.
    ''' </summary>
    Public Function Change(ByVal row As DataRow) As Boolean
        Try
            _dsPayees.WriteXml(Database.DBPayeePath)
            ReadPayees()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace
