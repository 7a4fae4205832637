' Draws a round, owner-painted button that shows its Value text centred and raises ItemClicked
' with its ID when the mouse is released. Each paint is drawn to an off-screen bitmap first and
' then copied to the screen, and OnPaintBackground is left empty so the background is not erased
' beforehand. MouseDown and MouseUp share the _colorBackground field: a press shifts the control
' two pixels down and right and swaps in the selected colour, and a release shifts it back,
' restores BackColor and raises the event, so each release is expected to follow a press.
Imports System.Windows.Forms

Namespace Controls
    Public Class CtrlNumberButton
        Inherits Control

        Public Event ItemClicked(ByVal id As String)

        Private _value As String
        Private _id As String
        ''' <summary>
        ''' The fill colour actually painted; it tracks BackColor except between MouseDown and
        ''' MouseUp, when it holds BackColorSelected.
        ''' </summary>
        Private _colorBackground As Color = Color.White
        Private _colorBackgroundSelected As Color = Color.LightBlue
        Private _colorLine As Color = Color.SteelBlue

        Public Property Value() As String
            Get
                Return _value
            End Get
            Set(ByVal Value As String)
                _value = Value
            End Set
        End Property

        Public Property ID() As String
            Get
                Return _id
            End Get
            Set(ByVal Value As String)
                _id = Value
            End Set
        End Property

        Public Property BackColorSelected() As Color
            Get
                Return _colorBackgroundSelected
            End Get
            Set(ByVal Value As Color)
                _colorBackgroundSelected = Value
            End Set
        End Property
        Public Property LineColor() As Color
            Get
                Return _colorLine
            End Get
            Set(ByVal Value As Color)
                _colorLine = Value
            End Set
        End Property

        Public Overrides Property BackColor() As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(ByVal Value As Color)
                MyBase.BackColor = Value
                ' Keeps the painted fill in step with BackColor; setting it while the button is
                ' held replaces the selected colour until the next press.
                _colorBackground = Value
            End Set
        End Property


        Public Sub New(ByVal value As String, ByVal id As String)
            Me.Value = value
            Me.ID = id
            ' Starts the fill at the control's current BackColor rather than at the field's White
            ' default.
            _colorBackground = BackColor
        End Sub

        Private Sub CtrlNumberButton_Paint(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.PaintEventArgs) _
         Handles Me.Paint

            ' Drawing the fill, outline and text into a bitmap of the control's size and copying
            ' it with one DrawImage call keeps those separate steps from showing on screen one by
            ' one.
            Dim objBitmap As Bitmap = New Bitmap(Me.Width, Me.Height)
            Dim objGraphics As Graphics = Graphics.FromImage(objBitmap)

            ' The corners outside the ellipse are always painted white, whatever BackColor is,
            ' because the real background is never painted.
            objGraphics.FillRectangle( _
             New SolidBrush(Color.White), 0, 0, Me.Width, _
             Me.Height)

            ' The 1-pixel inset with Width-2 and Height-2 keeps the ellipse and its outline inside
            ' the bitmap; for a 40x40 control the ellipse spans 1 to 39 on both axes.
            objGraphics.FillEllipse(New SolidBrush(_colorBackground), 1, 1, Me.Width - 2, _
             Me.Height - 2)
            objGraphics.DrawEllipse(New Pen(_colorLine), 1, 1, Me.Width - 2, _
                        Me.Height - 2)

            ' Centring example: text 20 wide on a 50-wide control starts at x = 25 - 10 = 15, with
            ' CInt rounding any half value; Value must not be Nothing or ToString throws.
            Dim objSize As SizeF = objGraphics.MeasureString(Me.Value.ToString, Me.Font)
            objGraphics.DrawString(Me.Value.ToString, Me.Font, _
             New SolidBrush(Me.ForeColor), CInt((Me.Width / 2) - (objSize.Width / 2)), _
             CInt((Me.Height / 2) - (objSize.Height / 2)))

            e.Graphics.DrawImage(objBitmap, 0, 0)

            objGraphics.Dispose()
            objBitmap.Dispose()

        End Sub

        ''' <summary>
        ''' Left empty so the default background erase does not run before Paint, which covers every
        ''' pixel anyway.
        ''' </summary>
        Protected Overrides Sub OnPaintBackground( _
         ByVal e As System.Windows.Forms.PaintEventArgs)
        End Sub


        Private Sub CtrlNumberButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
            ' The 2-pixel move gives the pressed look; MouseUp subtracts exactly the same offset.
            Me.Top = Me.Top + 2
            Me.Left = Me.Left + 2

            _colorBackground = _colorBackgroundSelected
            Invalidate()
        End Sub

        Private Sub CtrlNumberButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
            Me.Top = Me.Top - 2
            Me.Left = Me.Left - 2

            _colorBackground = Me.BackColor
            Invalidate()

            ' Raised after the visual reset on every mouse release, and carries ID rather than
            ' Value.
            RaiseEvent ItemClicked(ID)
        End Sub
    End Class
End Namespace
