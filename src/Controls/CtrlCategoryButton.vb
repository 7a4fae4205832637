' Owner-drawn button that paints its name centred on a green tile and reports clicks with its ID.
' Paint draws into an off-screen bitmap and copies it to the screen in one step. OnPaintBackground
' is left empty so the background isn't erased first, and together these avoid flicker. Pressing
' nudges the control 2 pixels right and down, and releasing moves it back before raising
' ItemClicked.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Controls
Public Class CtrlCategoryButton
    Inherits Control

    Public Event ItemClicked(ByVal id As String)

    Private _id, _name, _payee As String
    Private _selected As Boolean

    ''' <summary>
    ''' Shared, so it holds one value for every CtrlCategoryButton, apart from each button's own
    ''' _selected flag.
    ''' </summary>
    Private Shared _selectedId As String = ""

    Public Property ID() As String
        Get
            Return _id
        End Get
        Set(ByVal Value As String)
            _id = Value
        End Set
    End Property

    Public Property Payee() As String
        Get
            Return _payee
        End Get
        Set(ByVal Value As String)
            _payee = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal Value As Boolean)
            ' Setting the flag alone would not repaint; Invalidate queues a Paint so the tile and
            ' text colours swap.
            _selected = Value
            Invalidate()
        End Set
    End Property

    Public Shared Property SelectedId() As String
        Get
            Return _selectedId
        End Get
        Set(ByVal Value As String)
            _selectedId = Value
        End Set
    End Property

    Public Sub New(ByVal id As String, ByVal name As String, ByVal payee As String)
        MyBase.New()
        _id = id
        _name = name
        _payee = payee
        _selected = False
    End Sub

    Private Sub CtrlCategoryButton_Paint(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles MyBase.Paint
        Dim fontColor As Color
        Dim buffer As New Bitmap(Me.Width, Me.Height)
        Dim gr As Graphics = Graphics.FromImage(buffer)

        If _selected = True Then
            gr.FillRectangle(Brushes.LightGreen, 0, 0, Me.Width, Me.Height)
            gr.DrawRectangle(Pens.DarkGreen, 0, 0, Me.Width - 1, Me.Height - 1)
            fontColor = Color.DarkGreen
        Else
            gr.FillRectangle(Brushes.DarkGreen, 0, 0, Me.Width, Me.Height)
            gr.DrawRectangle(Pens.Black, 0, 0, Me.Width - 1, Me.Height - 1)
            fontColor = Color.LightGreen
        End If


        Dim szText As SizeF = gr.MeasureString(_name, Me.Font)
        Using fontBrush As New SolidBrush(fontColor)
            ' For example, width 100 and text width 40 give x = CInt(50 - 20) = 30.
            gr.DrawString(_name, Me.Font, fontBrush, CInt(Me.Width / 2 - szText.Width / 2), CInt(Me.Height / 2 - szText.Height / 2))
        End Using
        e.Graphics.DrawImage(buffer, 0, 0)

        gr.Dispose()
        buffer.Dispose()
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub CtrlCategoryButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Me.Top += 2
        Me.Left += 2
    End Sub

    Private Sub CtrlCategoryButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Me.Top -= 2
        Me.Left -= 2
        ' Raised on each MouseUp, including a release outside the button, since the control that
        ' received the MouseDown captures the mouse.
        RaiseEvent ItemClicked(Me.ID)
    End Sub
End Class
End Namespace
