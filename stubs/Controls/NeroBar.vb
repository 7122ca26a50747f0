' Stand-in for the third-party progress bar pBar.Components.NeroBar (no registry serves it):
' only what fAnalyzer uses. Paints Value against MaxValue in the colour of its segment, with the Format text.
Namespace Global.pBar.Components

    Public Class NeroBar
        Inherits UserControl

        Public Enum NeroBarPercentageCalculationModes
            UseMaxValue
        End Enum

        Public Enum NeroBarSegments
            Segments1 = 1
            Segments3 = 3
        End Enum

        Public Event myClick As EventHandler
        Public Event myDClick As EventHandler

        Private _format As String = ""
        Private _value As Double
        Private _maxValue As Double = 100

        Public Property DrawThresholds As Boolean = True
        Public Property PercentageBasedOn As NeroBarPercentageCalculationModes
        Public Property PercentageShow As Boolean
        Public Property Segment1Color As Color = Color.FromArgb(255, 210, 210)
        Public Property Segment2Color As Color = Color.FromArgb(255, 255, 170)
        Public Property Segment3Color As Color = Color.FromArgb(170, 255, 170)
        Public Property Segment2StartThreshold As Double = 33
        Public Property Segment3StartThreshold As Double = 66
        Public Property SegmentCount As NeroBarSegments = NeroBarSegments.Segments3
        Public Property TextAlign As ContentAlignment = ContentAlignment.MiddleLeft

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>Text drawn on the bar; {0} is replaced by Value, {1} by the percentage when PercentageShow.</summary>
        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = value
                Invalidate()
            End Set
        End Property

        Public Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
                Invalidate()
            End Set
        End Property

        Public Property MaxValue As Double
            Get
                Return _maxValue
            End Get
            Set(value As Double)
                _maxValue = value
                Invalidate()
            End Set
        End Property

        ' Value as a share of MaxValue, 0 to 100 (PercentageBasedOn UseMaxValue).
        Private Function Percentage() As Double
            If _maxValue <= 0 Then Return 0
            Return Math.Max(0, Math.Min(100, _value * 100 / _maxValue))
        End Function

        Private Function SegmentColor() As Color
            If SegmentCount = NeroBarSegments.Segments1 OrElse _value < Segment2StartThreshold Then Return Segment1Color
            If _value < Segment3StartThreshold Then Return Segment2Color
            Return Segment3Color
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim w As Integer = ClientSize.Width - 1, h As Integer = ClientSize.Height - 1
            Using b As New SolidBrush(SegmentColor())
                e.Graphics.FillRectangle(b, 0, 0, CSng(w * Percentage() / 100), h)
            End Using
            If DrawThresholds AndAlso SegmentCount <> NeroBarSegments.Segments1 AndAlso _maxValue > 0 Then
                For Each t In {Segment2StartThreshold, Segment3StartThreshold}
                    Dim x = CSng(w * Math.Min(1, t / _maxValue))
                    e.Graphics.DrawLine(Pens.Gray, x, 0, x, h)
                Next
            End If
            e.Graphics.DrawRectangle(Pens.Gray, 0, 0, w, h)
            Dim text = _format
            If text.Contains("{") Then text = String.Format(text, _value, If(PercentageShow, Percentage().ToString("0"), ""))
            Dim a As Integer = TextAlign
            Using sf As New StringFormat()
                sf.Alignment = If((a And &H111) <> 0, StringAlignment.Near, If((a And &H222) <> 0, StringAlignment.Center, StringAlignment.Far))
                sf.LineAlignment = If(a < &H10, StringAlignment.Near, If(a < &H100, StringAlignment.Center, StringAlignment.Far))
                Using fb As New SolidBrush(ForeColor)
                    e.Graphics.DrawString(text, Font, fb, New RectangleF(2, 0, w - 2, h + 1), sf)
                End Using
            End Using
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent myClick(Me, e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent myDClick(Me, e)
        End Sub

    End Class

End Namespace
