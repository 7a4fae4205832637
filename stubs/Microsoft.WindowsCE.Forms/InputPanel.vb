' Stand-in for the handheld device's soft keyboard (Microsoft.WindowsCE.Forms.InputPanel). There is
' no soft keyboard here: it only keeps the Enabled state and raises EnabledChanged when it changes.
Public Class InputPanel

    Public Event EnabledChanged As EventHandler

    Private _enabled As Boolean

    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal Value As Boolean)
            If _enabled <> Value Then
                _enabled = Value
                RaiseEvent EnabledChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

End Class
