' Gathers static helpers: launching another program through the native CreateProcess in
' CoreDll.dll, building small tables of localized names for category and status codes, mapping a
' code back to its name, fixed and reflected paths, date reformatting and version text.
' Category_Types and Status_Types build a new DataTable on every access, and CategoryByID and
' StatusByID filter that fresh table by its value column. Resources creates one shared
' ResourceManager on the first ResourceString call and reuses it afterwards, and every localized
' name in this file passes through it.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace Tools
    Public Class Utils

        ''' <summary>
        ''' Native entry point; VBByRefStr passes the two strings by reference as ANSI text, and the
        ''' three-argument overload below supplies all the fixed arguments.
        ''' </summary>
        <DllImport("CoreDll.dll", EntryPoint:="CreateProcess", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Shared Function CreateProcess(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef imageName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef cmdLine As String, ByVal lpProcessAttributes As IntPtr, ByVal lpThreadAttributes As IntPtr, ByVal boolInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As IntPtr, ByVal lpszCurrentDir As IntPtr, ByVal si() As Byte, ByVal pi As ProcessInfo) As Integer
        End Function

        <DllImport("CoreDll.dll", EntryPoint:="CloseHandle", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Shared Function CloseHandle(ByVal Handle As IntPtr) As Integer
        End Function

        ''' <summary>
        ''' Returns False when the native call returns 0; on success it closes the handles in pi at
        ''' once, so they must not be used afterwards.
        ''' </summary>
        Public Shared Function CreateProcess(ByVal ExeName As String, ByVal CmdLine As String, ByVal pi As ProcessInfo) As Boolean
            Dim rc As Integer
            Dim si() As Byte

            If pi Is Nothing Then
                ' The replacement is local only, because pi is passed ByVal; a caller that passed
                ' Nothing still holds Nothing.
                pi = New ProcessInfo
            End If

            ' The StartupInfo structure is ONLY useful if creating a Window...
            ' otherwise it gets the same information the CreateProcess API used
            ' when the parent process was created...
            ReDim si(128)

            ' si is a zeroed array of 129 bytes (ReDim with upper bound 128) passed in place of a
            ' startup structure; the handle-inheritance flag and the creation flags are both 0.
            rc = CreateProcess(ExeName, CmdLine, IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, si, pi)
            If (0 = rc) Then
                Return False
            End If

            ' we're done with the thread and process...
            CloseHandle(pi.hThread)
            CloseHandle(pi.hProcess)

            Return True
        End Function

        ''' <summary>
        ''' Rebuilt on every read, with names from Resources; the codes Private 0 and Business 1 are
        ''' stored as text in the value column.
        ''' </summary>
        Public Shared ReadOnly Property Category_Types() As DataTable
            Get
                Dim objTable As New DataTable

                objTable.Columns.Add("name", System.Type.GetType("System.String"))
                objTable.Columns.Add("value", System.Type.GetType("System.String"))

                Dim objRowPrivate As DataRow
                Dim objRowBusiness As DataRow

                objRowPrivate = objTable.NewRow
                objRowPrivate("name") = Resources.ResourceString("Private")
                objRowPrivate("value") = 0

                objRowBusiness = objTable.NewRow
                objRowBusiness("name") = Resources.ResourceString("Business")
                objRowBusiness("value") = 1

                objTable.Rows.Add(objRowPrivate)
                objTable.Rows.Add(objRowBusiness)

                Return objTable
            End Get
        End Property

        Public Shared ReadOnly Property Status_Types() As DataTable
            Get
                Dim objTable As New DataTable

                objTable.Columns.Add("name", System.Type.GetType("System.String"))
                objTable.Columns.Add("value", System.Type.GetType("System.String"))

                ' Status codes are Open 0, Closed 1, Pending 2, Reimbursed 3 and Paid 4, so the
                ' seed status 0 that Database writes maps to Open.
                Dim objRowOpen, objRowClosed, objRowPending, objRowReimbursed, objRowPaid As DataRow

                objRowOpen = objTable.NewRow
                objRowOpen("name") = Resources.ResourceString("Open")
                objRowOpen("value") = 0

                objRowClosed = objTable.NewRow
                objRowClosed("name") = Resources.ResourceString("Closed")
                objRowClosed("value") = 1

                objRowPending = objTable.NewRow
                objRowPending("name") = Resources.ResourceString("Pending")
                objRowPending("value") = 2

                objRowReimbursed = objTable.NewRow
                objRowReimbursed("name") = Resources.ResourceString("Reimbursed")
                objRowReimbursed("value") = 3
                objRowPaid = objTable.NewRow
                objRowPaid("name") = Resources.ResourceString("Paid")
                objRowPaid("value") = 4

                objTable.Rows.Add(objRowOpen)
                objTable.Rows.Add(objRowClosed)
                objTable.Rows.Add(objRowPending)
                objTable.Rows.Add(objRowReimbursed)
                objTable.Rows.Add(objRowPaid)

                Return objTable
            End Get
        End Property

        Public Shared Function CategoryByID(ByVal id As String) As String
            ' The id is placed inside quotes in the row filter and compared with the text value
            ' column; for id "1" the filter is value='1' and the Business name is returned, while
            ' a code matching no row or more than one row returns "".
            Dim objView As New DataView(Category_Types, "value='" & id & "'", "name", DataViewRowState.CurrentRows)
            If objView.Count = 1 Then
                Return objView.Item(0)("name").ToString
            Else
                Return ""
            End If
        End Function

        Public Shared Function StatusByID(ByVal id As String) As String
            Dim objView As New DataView(Status_Types, "value='" & id & "'", "name", DataViewRowState.CurrentRows)
            If objView.Count = 1 Then
                Return objView.Item(0)("name").ToString
            Else
                Return ""
            End If
        End Function

        Public Shared Function ApplicationPath() As String
            ApplicationPath = System.IO.Path.GetDirectoryName( _
              System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase)
        End Function

        Public Shared Function MyDocumentsPath() As String
            ' A fixed root with no drive letter; every path in Database starts from this value.
            Return "\My Documents"
        End Function

        ''' <summary>
        ''' Expects input that starts with yyyyMMdd: "20050314" becomes 14 March 2005 and returns
        ''' "03-14"; short or non-numeric input makes CType or the Date constructor throw.
        ''' </summary>
        Public Shared Function CreateDateStringFromSystemDate(ByVal strDate As String) As String
            Dim iYear, iMonth, iDay As Integer
            iYear = CType(Mid(strDate, 1, 4), Integer)
            iMonth = CType(Mid(strDate, 5, 2), Integer)
            iDay = CType(Mid(strDate, 7, 2), Integer)
            Dim oDate As Date = New Date(iYear, iMonth, iDay)

            Return oDate.ToString("MM-dd")
        End Function

        Public Shared Function AssemblyVersion() As String
            ' GetCallingAssembly reports the version of the assembly that called this method,
            ' which need not be the assembly holding Utils.
            Return System.Reflection.Assembly.GetCallingAssembly.GetName().Version.ToString()
        End Function

        Public Shared Function LaunchApplication(ByVal strAppName As String, ByVal param As String) As Boolean
            Dim objInfo As New ProcessInfo
            If CreateProcess(strAppName, param, objInfo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The fields follow the layout that CreateProcess fills: two handles, then the process and
        ''' thread ids.
        ''' </summary>
        Public Class ProcessInfo
            Public hProcess As IntPtr
            Public hThread As IntPtr
            Public ProcessId As Integer
            Public ThreadId As Integer
        End Class
    End Class

    Public Class Resources
        ''' <summary>
        ''' Public and shared, so it can be assigned before the first ResourceString call; otherwise
        ''' ResourceString creates it.
        ''' </summary>
        Public Shared resMan As System.Resources.ResourceManager

        Public Shared Function ResourceString(ByVal str As String) As String
            If resMan Is Nothing Then
                resMan = New System.Resources.ResourceManager("Quabetor.localstrings", Assembly.GetExecutingAssembly)
            End If
            ' GetString returns Nothing for a key that is not in the resources, and callers here
            ' assign that result straight to text.
            Return resMan.GetString(str)
        End Function

        Public Shared Function CurrencySymbol() As String
            Return System.Globalization.RegionInfo.CurrentRegion.CurrencySymbol
        End Function

        Public Shared Function LanguageID() As String
            Return System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName

        End Function

    End Class
End Namespace
