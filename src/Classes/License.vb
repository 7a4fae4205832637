' Wraps a native registration check exported by lc.dll and caches its last answer in a shared flag
' that callers read through IsRegistered.
Imports System.Runtime.InteropServices

Namespace Classes
Public Class License

    Public Sub New()
    End Sub

    ''' <summary>
    ''' This is a declaration only; the empty body is bound to the lc.dll export when it is called.
    ''' </summary>
    <DllImport("lc.dll")> Public Shared Function CheckRegistration(ByVal value As String, ByVal key As String) As Boolean
    End Function

    ''' <summary>
    ''' Stays False until IsLicensed runs or IsRegistered is set.
    ''' </summary>
    Private Shared _registered As Boolean = False

    Public Shared Function IsLicensed(ByVal value As String, ByVal key As String) As Boolean
        IsRegistered = CheckRegistration(value, key)
        Return IsRegistered
    End Function

    Public Shared Property IsRegistered() As Boolean
        Get
            Return _registered
        End Get
        Set(ByVal Value As Boolean)
            _registered = Value
        End Set
    End Property

End Class
End Namespace
