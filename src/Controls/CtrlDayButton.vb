' Owner-drawn day tile that shows its name at the top left, with a yellow fill when selected and a
' red inner frame when marked. Like the other buttons, it paints through an off-screen bitmap with
' background erasing switched off. It nudges itself 2 pixels on press and raises ItemClicked with
' its ID on release. Selected and Marked repaint on change, and Value carries a date alongside the
' ID.
Imports System.Drawing
Imports System.Windows.Forms

Namespace  Controls
Public Class CtrlDayButton
    Inherits Control

    Public Event ItemClicked(ByVal id As String)

    Private _id, _name As String
    Private _value As Date
    Private _selected, _marked As Boolean

    ''' <summary>
    ''' Shared across all day buttons rather than stored per instance.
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

    Public Property Value() As Date
        Get
            Return _value
        End Get
        Set(ByVal Value As Date)
            _value = Value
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
            _selected = Value
            Invalidate()
        End Set
    End Property

    Public Property Marked() As Boolean
        Get
            Return _marked
        End Get
        Set(ByVal Value As Boolean)
            _marked = Value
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

    Public Sub New(ByVal id As String, ByVal name As String)
        MyBase.New()
        _id = id
        _name = name

    End Sub

    Private Sub CtrlDayButton_Paint(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles MyBase.Paint
        Dim buffer As New Bitmap(Me.Width, Me.Height)
        Dim gr As Graphics = Graphics.FromImage(buffer)

        If _selected = True Then
            gr.FillRectangle(New SolidBrush(Color.Yellow), 0, 0, Me.Width, Me.Height)
        Else
            ' Unselected tiles use BackColor, which follows the parent's colour unless set on the
            ' button.
            gr.FillRectangle(New SolidBrush(Me.BackColor), 0, 0, Me.Width, Me.Height)
        End If

        gr.DrawRectangle(New Pen(Color.Black), 0, 0, Me.Width - 1, Me.Height - 1)
        If _marked = True Then
            ' The red frame sits one pixel inside the black border. For width 30 the border covers
            ' x 0 to 29 and this frame covers x 1 to 28.
            gr.DrawRectangle(New Pen(Color.Red), 1, 1, Me.Width - 3, Me.Height - 3)
        End If

        ' The name is drawn at (5, 0), left aligned at the top rather than centred like the
        ' category and type buttons.
        gr.DrawString(_name, Me.Font, New SolidBrush(Color.Black), 5, 0)
        e.Graphics.DrawImage(buffer, 0, 0)

        gr.Dispose()
        buffer.Dispose()
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub CtrlDayButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Me.Top += 2
        Me.Left += 2
    End Sub

    Private Sub CtrlDayButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Me.Top -= 2
        Me.Left -= 2
        RaiseEvent ItemClicked(Me.ID)
    End Sub
End Class
End Namespace
