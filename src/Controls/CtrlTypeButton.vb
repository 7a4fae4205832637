' Owner-drawn type selector that centres its name on a tile: light green with dark green text when
' selected, dark green with light blue text otherwise. Each repaint builds the image in a bitmap
' and copies it to the screen once, and with OnPaintBackground empty nothing clears the control in
' between. A press shifts it 2 pixels down and right, and the release shifts it back and raises
' ItemClicked carrying ID.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Controls
Public Class CtrlTypeButton
    Inherits Control

    Public Event ItemClicked(ByVal id As String)

    Private _id, _name, _payee As String
    Private _selected As Boolean

    ''' <summary>
    ''' Static field, so every CtrlTypeButton reads and writes the same SelectedId.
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
            ' Invalidate schedules a Paint, which picks the colour set from _selected.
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

    Private Sub CtrlTypeButton_Paint(ByVal sender As Object, _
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
            fontColor = Color.LightBlue
        End If


        Dim szText As SizeF = gr.MeasureString(_name, Me.Font)
        Using fontBrush As New SolidBrush(fontColor)
            ' Text is centred from its measured size: height 24 and text height 10 give y =
            ' CInt(12 - 5) = 7. Text wider than the control gets a negative x and is clipped on
            ' both sides.
            gr.DrawString(_name, Me.Font, fontBrush, CInt(Me.Width / 2 - szText.Width / 2), CInt(Me.Height / 2 - szText.Height / 2))
        End Using
        e.Graphics.DrawImage(buffer, 0, 0)

        gr.Dispose()
        buffer.Dispose()
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub CtrlTypeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Me.Top += 2
        Me.Left += 2
    End Sub

    Private Sub CtrlTypeButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Me.Top -= 2
        Me.Left -= 2
        ' The 2-pixel shift is undone before the event is raised, so handlers see the control at
        ' its resting position.
        RaiseEvent ItemClicked(Me.ID)
    End Sub
End Class
End Namespace
