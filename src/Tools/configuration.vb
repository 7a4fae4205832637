' Holds one row of settings (user, value, key) in a shared DataSet saved as XML at
' Database.ConfigPath. ReadSettings loads an existing file, CreateSettings builds a default row
' and saves it, and WriteSettings saves and then reloads. Before anything is loaded, UserName
' falls back to "anonymous". The setters only change the in-memory row, so WriteSettings must
' follow for a change to reach the file.
Imports System.Data
Imports System.IO

Namespace Tools
Public Class Configuration

    Private Shared _dsSettings As DataSet
    Private Shared _username As String = "anonymous"

    Public Sub New()
    End Sub

    Public Shared Property UserName() As String
        Get
            If Not _dsSettings Is Nothing Then
                ' Only the first row of the first table is read; any other rows are ignored.
                Return _dsSettings.Tables(0).Rows(0).Item("user").ToString()
            Else
                Return _username
            End If
        End Get
        Set(ByVal value As String)
            ' Requires ReadSettings or CreateSettings to have loaded a table with a row; otherwise
            ' _dsSettings is Nothing and the assignment throws.
            _dsSettings.Tables(0).Rows(0).Item("user") = value
        End Set
    End Property

    Public Shared Property Value() As String
        Get
            If Not _dsSettings Is Nothing Then
                Return _dsSettings.Tables(0).Rows(0).Item("value").ToString()
            Else
                Return _username
            End If
        End Get
        Set(ByVal value As String)
            _dsSettings.Tables(0).Rows(0).Item("value") = value
        End Set
    End Property

    Public Shared Property Key() As String
        Get
            If Not _dsSettings Is Nothing Then
                Return _dsSettings.Tables(0).Rows(0).Item("key").ToString()
            Else
                Return _username
            End If
        End Get
        Set(ByVal value As String)
            _dsSettings.Tables(0).Rows(0).Item("key") = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces any loaded settings with a fresh table holding one anonymous row with empty value
    ''' and key, then returns the result of WriteSettings.
    ''' </summary>
    Public Shared Function CreateSettings() As Boolean
        Try
            _dsSettings = New DataSet
            Dim dataTable As New DataTable("Configuration")
            dataTable.Columns.Add("user")
            dataTable.Columns.Add("value")
            dataTable.Columns.Add("key")

            'Add User 
            Dim dataRow As DataRow = dataTable.NewRow()
            dataRow.Item("user") = "anonymous"
            dataRow.Item("value") = ""
            dataRow.Item("key") = ""

            dataTable.Rows.Add(dataRow)

            _dsSettings.Tables.Add(dataTable)
            Return WriteSettings()
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False without touching _dsSettings when the file is missing. There is no Try here,
    ''' so a ReadXml failure reaches the caller; WriteSettings catches it.
    ''' </summary>
    Public Shared Function ReadSettings() As Boolean
        Dim configFile As String = Database.ConfigPath
        If File.Exists(configFile) Then
            _dsSettings = New DataSet
            _dsSettings.ReadXml(configFile)
            Return True
        End If

        'Config file does not exist
        Return False
    End Function

    Public Shared Function WriteSettings() As Boolean
        Try
            Dim configFile As String = Database.ConfigPath
            _dsSettings.WriteXml(configFile)
            ' Reloading right after the write makes _dsSettings hold exactly what the file now
            ' contains.
            Return ReadSettings()

        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace
