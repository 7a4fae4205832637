' Builds the paths under My Documents where the application keeps its XML stores, and creates
' those stores when they are missing: one expense file per month in a data folder, plus categories
' and payees lookup files. Each store is a DataSet written with WriteXml and seeded with one
' "DO-NOT-REMOVE" row, so the written file always contains at least one row. Creating folders
' (CheckDataFolderOrCreate) is separate from creating files, so the data and lookup folders must
' exist before the create functions can write. Every create and check function catches all
' exceptions and reports failure as False, and GetAllDatabases lists the monthly files as
' "yyyy-MM" strings.
Imports System.IO

Namespace Tools
    Public Class Database
#Region "Public Enums"
        ''' <summary>
        ''' The folder name that every path below joins under MyDocumentsPath.
        ''' </summary>
        Private Shared ApplicationFolderName As String = "Expense Organizer"

        ''' <summary>
        ''' Explicit values: Insert is 0 and Update is 2, and no member has the value 1.
        ''' </summary>
        Public Enum TransactionType As Integer
            Insert = 0
            Update = 2
        End Enum
#End Region

#Region "Database Paths"
        ''' <summary>
        ''' Built by plain concatenation, so with MyDocumentsPath "\My Documents" and folderName
        ''' "data" it gives "\My Documents\&lt;application folder&gt;\data"; it does not check that
        ''' the folder exists.
        ''' </summary>
        Public Shared ReadOnly Property DataFolderPath(ByVal folderName As String) As String
            Get
                Dim path As String = Quabetor.Tools.Utils.MyDocumentsPath & "\" & ApplicationFolderName
                path = path & "\" & folderName
                Return path
            End Get
        End Property

        Public Shared ReadOnly Property DBCategoryPath() As String
            Get
                Dim path As String = Quabetor.Tools.Utils.MyDocumentsPath & "\" & ApplicationFolderName
                ' The lookup folder is not created here; CheckDataFolderOrCreate("lookup") creates
                ' this same folder, because DataFolderPath uses the same root.
                path += "\lookup\categories.xml"
                Return path
            End Get
        End Property

        Public Shared ReadOnly Property DBPayeePath() As String
            Get
                Dim path As String = Quabetor.Tools.Utils.MyDocumentsPath & "\" & ApplicationFolderName
                path += "\lookup\payees.xml"
                Return path
            End Get
        End Property

        Public Shared ReadOnly Property ConfigPath() As String
            Get
                Dim path As String = Quabetor.Tools.Utils.MyDocumentsPath & "\" & ApplicationFolderName
                path += "\lookup\config.xml"
                Return path
            End Get
        End Property

        ''' <summary>
        ''' filePath receives the month file's path, and is set even when creation fails. For
        ''' March 2005 it ends in \data\200503.xml. The data folder is not created here,
        ''' so a missing folder makes this return False.
        ''' </summary>
        Public Shared Function DatabaseExistOrCreate(ByVal currentDate As DateTime, ByRef filePath As String) As Boolean
            Try
                Dim path As String = Quabetor.Tools.Utils.MyDocumentsPath & "\" & ApplicationFolderName
                ' The "yyyyMM" format gives one file per calendar month, and GetAllDatabases
                ' depends on this six-digit name to split out the year and month.
                path = path & "\data\" & currentDate.ToString("yyyyMM") & ".xml"
                filePath = path
                ' An existing file is accepted as it is; its content is not checked.
                If File.Exists(path) Then
                    Return True
                Else
                    ' need to create database
                    Return CreateExpenseDatabase(path)
                End If
            Catch ex As Exception
                Return False
            End Try

        End Function

        Public Shared Function CreateExpenseDatabase(ByVal filename As String) As Boolean
            Try
                Dim dataset As DataSet
                ' The DataSet name and the table name become the XML root and row element names,
                ' Expenses and Expense.
                dataset = New DataSet("Expenses")

                Dim table As DataTable
                table = New DataTable("Expense")
                table.Columns.Add("id", System.Type.GetType("System.String"))
                table.Columns.Add("updatedDate", System.Type.GetType("System.DateTime"))
                table.Columns.Add("dueDate", System.Type.GetType("System.DateTime"))
                table.Columns.Add("type", System.Type.GetType("System.String"))
                table.Columns.Add("category", System.Type.GetType("System.String"))
                table.Columns.Add("payee", System.Type.GetType("System.String"))
                ' Amounts are stored as strings such as "0.00", not as numbers, so reading them as
                ' numbers requires parsing.
                table.Columns.Add("amount", System.Type.GetType("System.String"))
                table.Columns.Add("currency", System.Type.GetType("System.String"))
                table.Columns.Add("foreign_amount", System.Type.GetType("System.String"))
                table.Columns.Add("foreign_currency", System.Type.GetType("System.String"))
                table.Columns.Add("additionalInfo", System.Type.GetType("System.String"))
                table.Columns.Add("status", System.Type.GetType("System.Int16"))
                Dim rowObj As DataRow
                rowObj = table.NewRow()

                ' Seed row: every text column carries the DO-NOT-REMOVE marker, both amounts are
                ' "0.00", status is 0, and the id embeds the creation time down to the second.
                rowObj("id") = "DO-NOT-REMOVE_" & DateTime.Now.ToString("yyyMMddHHmmss")
                rowObj("updatedDate") = DateTime.Now
                rowObj("dueDate") = DateTime.Now
                rowObj("type") = "DO-NOT-REMOVE"
                rowObj("category") = "DO-NOT-REMOVE"
                rowObj("payee") = "DO-NOT-REMOVE"
                rowObj("amount") = "0.00"
                rowObj("currency") = "DO-NOT-REMOVE"
                rowObj("foreign_amount") = "0.00"
                rowObj("foreign_currency") = "DO-NOT-REMOVE"
                rowObj("additionalInfo") = "DO-NOT-REMOVE"
                rowObj("status") = 0

                table.Rows.Add(rowObj)

                dataset.Tables.Add(table)
                ' WriteXml replaces any file already at filename and writes data only, without a
                ' schema; a missing data folder makes this throw, so the Catch returns False.
                dataset.WriteXml(filename)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function CheckDataFolderOrCreate(ByVal folderName As String) As Boolean
            Try
                ' CreateDirectory also creates any missing parent folders, so one call builds both
                ' the application folder and the named subfolder.
                If Not System.IO.Directory.Exists(DataFolderPath(folderName)) Then
                    System.IO.Directory.CreateDirectory(DataFolderPath(folderName))
                End If
                ' True means the folder exists now, whether it was already there or was just
                ' created.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function CheckCategoriesDatabaseOrCreate() As Boolean
            Try
                ' The table is built only when the file is missing; an existing file is left
                ' untouched and the function still returns True.
                If Not IO.File.Exists(DBCategoryPath) Then
                    Dim dataset As DataSet
                    dataset = New DataSet("Categories")

                    Dim table As DataTable
                    table = New DataTable("Category")
                    table.Columns.Add("name", System.Type.GetType("System.String"))
                    table.Columns.Add("payee", System.Type.GetType("System.String"))

                    Dim rowObj As DataRow
                    rowObj = table.NewRow()

                    rowObj("name") = "DO-NOT-REMOVE"
                    rowObj("payee") = "DO-NOT-REMOVE"

                    table.Rows.Add(rowObj)

                    dataset.Tables.Add(table)
                    dataset.WriteXml(DBCategoryPath)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function CheckPayeesDatabaseOrCreate() As Boolean
            Try
                If Not IO.File.Exists(DBPayeePath) Then
                    Dim dataset As DataSet
                    dataset = New DataSet("Payees")

                    Dim table As DataTable
                    table = New DataTable("Payee")
                    table.Columns.Add("name", System.Type.GetType("System.String"))
                    table.Columns.Add("address", System.Type.GetType("System.String"))

                    Dim rowObj As DataRow
                    rowObj = table.NewRow()

                    rowObj("name") = "DO-NOT-REMOVE"
                    ' The address is set to a single space rather than being left empty.
                    rowObj("address") = " "

                    table.Rows.Add(rowObj)

                    dataset.Tables.Add(table)
                    dataset.WriteXml(DBPayeePath)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "Database Functions"
        Public Shared Function GetAllDatabases() As ArrayList
            ' Unlike the create functions, this one has no Try, so a missing data folder makes
            ' GetFiles throw instead of returning an empty list.
            Dim objDirectory As New System.IO.DirectoryInfo(DataFolderPath("data"))
            Dim arrFiles() As System.IO.FileInfo
            Dim file As System.IO.FileInfo
            Dim s As String

            arrFiles = objDirectory.GetFiles("*.xml")
            Dim arrTmp As ArrayList
            arrTmp = New ArrayList
            For Each file In arrFiles
                Dim fn, year, month As String
                ' Example: "200503.xml" gives fn "200503", year "2005" and month "03", so the
                ' entry is "2005-03"; any other .xml file in the folder is split the same way by
                ' its first six characters.
                fn = file.Name.Replace(".xml", "")
                year = Mid(fn, 1, 4)
                month = Mid(fn, 5, 2)
                s = year & "-" & month

                arrTmp.Add(s)
            Next

            ' Each entry is a zero-padded "yyyy-MM" string, so sorting them as strings also puts
            ' them in date order.
            arrTmp.Sort()
            Return arrTmp
        End Function
#End Region

    End Class
End Namespace
