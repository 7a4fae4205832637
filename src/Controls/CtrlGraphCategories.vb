' Draws a line graph on a beige ground. It has an amount axis on the left and a time axis along
' the bottom, each with an arrowhead, plus a labelled horizontal scale and a marked, connected
' point for each GraphData entry. The offsets keep the axes clear of the edges; PixelsPerUnit sets
' the gap between scale lines and PixelAmountRatio the amount each line adds to its label. Point
' coordinates are used as pixels exactly as given, so the caller must place them on this scale.
Imports System
Imports System.Drawing
Imports System.Windows.Forms


Namespace Controls
Public Class CtrlGraphCategories
    Inherits Control

    ''' <summary>
    ''' One graph point: its pixel position plus its labels; xLabel is drawn under the time axis.
    ''' </summary>
    Public Structure Data
        Public coord As Point
        Public xLabel, yLabel As String
    End Structure

    ''' <summary>
    ''' With the defaults, each scale step is 10 pixels and adds 50 to the label, so one pixel
    ''' stands for 5 of amount. A point for amount A lines up with the labels at y = Height -
    ''' OffsetY - A * PixelsPerUnit / PixelAmountRatio.
    ''' </summary>
    Private _offSetX, _offSetY, _pixelPerAmountUnit, _pixelAmountRatio As Integer

    Private _coords As Point()
    Private _data As Data()
    Private _labelFont As Font
    Private _colorCoords As Color


    Public Property OffsetX() As Integer
        Get
            Return _offSetX
        End Get
        Set(ByVal Value As Integer)
            _offSetX = Value
        End Set
    End Property
    Public Property OffsetY() As Integer
        Get
            Return _offSetY
        End Get
        Set(ByVal Value As Integer)
            _offSetY = Value
        End Set
    End Property
    Public Property DataSource() As Point()
        Get
            Return _coords
        End Get
        Set(ByVal Value As Point())
            _coords = Value
        End Set
    End Property
    Public Property GraphData() As Data()
        Get
            Return _data
        End Get
        Set(ByVal Value As Data())
            _data = Value
        End Set
    End Property
    Public Property PixelsPerUnit() As Integer
        Get
            Return _pixelPerAmountUnit
        End Get
        Set(ByVal value As Integer)
            _pixelPerAmountUnit = value
        End Set
    End Property
    Public Property PixelAmountRatio() As Integer
        Get
            Return _pixelAmountRatio
        End Get
        Set(ByVal value As Integer)
            _pixelAmountRatio = value
        End Set
    End Property

    Public Sub New()
        _offSetX = 20
        _offSetY = 20
        _pixelPerAmountUnit = 10
        _pixelAmountRatio = 50
        _colorCoords = Color.Green
        ' Font, inherited from Control, draws the axis captions; _labelFont, one size smaller,
        ' draws the scale and point labels.
        Font = New Font("Tahoma", 6.0!, FontStyle.Bold)
        _labelFont = New Font("Tahoma", 5.0!, FontStyle.Regular)
    End Sub

    Private Sub CtrlGraphCategories_Paint(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles MyBase.Paint
        Dim buffer As New Bitmap(Me.Width, Me.Height)
        Dim gr As Graphics = Graphics.FromImage(buffer)
        gr.FillRectangle(New SolidBrush(Color.Beige), 0, 0, Me.Width, Me.Height)

        'Draw Horiztonal and Vertical Axis with Arrow Pointer ^>
        gr.DrawLine(New Pen(Color.Black), _offSetX, _offSetY, _offSetX, Me.Height - _offSetY)
        gr.DrawLine(New Pen(Color.Black), _offSetX, Me.Height - _offSetY, Me.Width - _offSetX, Me.Height - _offSetY)
        'Drawing Arrow Point Above
        Dim arrowPoint As Point() = New Point(2) {}
        ' This triangle points right at the end of the time axis: 5 pixels above and below the
        ' axis line, with its tip 5 pixels past the end.
        arrowPoint(0).X = (Me.Width - _offSetX)
        arrowPoint(0).Y = Me.Height - OffsetY - 5

        arrowPoint(1).X = (Me.Width - _offSetX)
        arrowPoint(1).Y = Me.Height - OffsetY + 5

        arrowPoint(2).X = (Me.Width - _offSetX) + 5
        arrowPoint(2).Y = Me.Height - OffsetY

        gr.FillPolygon(New SolidBrush(Color.Black), arrowPoint)

        'Dipicts the time variance being shown
        Dim timeText As String = "t"
        Dim timeSize As SizeF = gr.MeasureString(timeText, Me.Font)
        gr.DrawString(timeText, Me.Font, New SolidBrush(Color.Black), (Me.Width - _offSetX) + timeSize.Width + 2, Me.Height - OffsetY + 2)

        'Draw Arrow Top for Vertical Axis
        Dim arrowPoint2 As Point() = New Point(2) {}
        ' This triangle points up on top of the amount axis: a base 10 pixels wide at OffsetY and
        ' a tip 5 pixels above.
        arrowPoint2(0).X = (OffsetX - 5)
        arrowPoint2(0).Y = OffsetY

        arrowPoint2(1).X = _offSetX + 5
        arrowPoint2(1).Y = OffsetY

        arrowPoint2(2).X = _offSetX
        arrowPoint2(2).Y = OffsetY - 5

        gr.FillPolygon(New SolidBrush(Color.Black), arrowPoint2)

        'Dipicts the Amount Column on Left Side
        Dim amountText As String = "Amt"
        Dim amountSize As SizeF = gr.MeasureString(amountText, Me.Font)
        gr.DrawString(amountText, Me.Font, New SolidBrush(Color.Black), _offSetX - amountSize.Width - 2, OffsetY - amountSize.Height - 4)

        'Amount Scale
        'Draws Horizonal Scale
        Dim vertLine As Integer = Me.Height - _offSetY - _pixelPerAmountUnit
        ' The first scale line stands one unit above the axis, so it is labelled one step.
        Dim count As Integer = 1
        ' PixelsPerUnit must be above zero, or vertLine never drops and this loop never ends. For
        ' example, with Height 200, OffsetY 20, PixelsPerUnit 10 and PixelAmountRatio 50, lines at
        ' y 170, 160, down to 30 are labelled 50 to 750.
        Do While (vertLine > OffsetY)
            gr.DrawLine(New Pen(Color.Black), _offSetX - 5, vertLine, _offSetX, vertLine)
            gr.DrawLine(New Pen(Color.LightGray), _offSetX, vertLine, Me.Width - _offSetX, vertLine)
            Dim s As String = (count * _pixelAmountRatio).ToString()
            Dim size As SizeF = gr.MeasureString(s, _labelFont)
            ' Each label's top edge is at its line, so the text hangs just below it.
            gr.DrawString(s, _labelFont, New SolidBrush(Color.Black), _offSetX - size.Width - 3, vertLine)
            count = count + 1
            vertLine = vertLine - _pixelPerAmountUnit
        Loop
        ' After the loop vertLine sits at or just above the top offset, count steps above the axis.
        Dim lastLabel As String = (count * _pixelAmountRatio).ToString()
        ' Continuing that example, the loop stops at vertLine 20 with count 16, so 800 is written
        ' at the arrow base with no scale line.
        Dim lastLabelSize As SizeF = gr.MeasureString(lastLabel, _labelFont)
        gr.DrawString(lastLabel, _labelFont, New SolidBrush(Color.Black), _offSetX - lastLabelSize.Width - 3, vertLine)

        'Draws Vertical Timeline
        If Not GraphData Is Nothing Then
            Dim labelTop As Integer
            For i As Integer = 0 To GraphData.Length - 1
                gr.DrawLine(New Pen(Color.Black), GraphData(i).coord.X, Me.Height - OffsetY, GraphData(i).coord.X, Me.Height - OffsetY + 5)
                gr.DrawLine(New Pen(Color.LightGray), GraphData(i).coord.X, Me.Height - OffsetY, GraphData(i).coord.X, OffsetY)
                'calculate here to properly stagger 
                Dim xlabelSize As SizeF = gr.MeasureString(GraphData(i).xLabel, Me._labelFont)
                ' Even-indexed labels sit half a text height below the axis and odd ones a full
                ' height plus 3, so close neighbours alternate rows. For text 8 pixels high, that
                ' is 4 and 11 pixels down.
                If (i Mod 2 = 0) Then
                    labelTop = (Me.Height - OffsetY) + (xlabelSize.Height / 2)
                Else
                    labelTop = (Me.Height - OffsetY) + (xlabelSize.Height) + 3
                End If
                gr.DrawString(GraphData(i).xLabel, Me._labelFont, New SolidBrush(Color.Black), GraphData(i).coord.X - (xlabelSize.Width / 2), labelTop)

                'Draw x points
                gr.FillRectangle(New SolidBrush(_colorCoords), GraphData(i).coord.X - 2, GraphData(i).coord.Y - 2, 4, 4)
                'Drawo lines to each x point
                If i > 0 Then
                    ' Segments join points in array order, so GraphData must be sorted by X to
                    ' draw a left-to-right line.
                    gr.DrawLine(New Pen(_colorCoords), GraphData(i - 1).coord.X, GraphData(i - 1).coord.Y, GraphData(i).coord.X, GraphData(i).coord.Y)

                End If

            Next

        End If
        e.Graphics.DrawImage(buffer, 0, 0)

        gr.Dispose()
        buffer.Dispose()
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

End Class
End Namespace
