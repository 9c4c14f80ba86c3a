' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting.Chart), because
' the one shipped with Mono throws NotImplementedException in ChartAreas.Add and Series.Add. It
' draws the series of the first chart area as polylines with GDI+, nothing more.

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Const MaxTicks As Integer = 100
        Private Const TickLength As Integer = 5
        Private Const Gap As Integer = 6

        ''' <summary>
        ''' Series take these six colours in turn. The library control uses its own palette and also
        ''' draws legends, which this stub ignores.
        ''' </summary>
        Private Shared ReadOnly Palette As Color() = {
            Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Purple, Color.Teal}

        Public ReadOnly Property ChartAreas As New ChartAreaCollection()
        Public ReadOnly Property Legends As New LegendCollection()
        Public ReadOnly Property Series As New SeriesCollection()

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' The program's Paint handlers rebuild the series and set the axes, so they run first.
            MyBase.OnPaint(e)

            Dim g As Graphics = e.Graphics
            g.Clear(Color.White)
            If ChartAreas.Count = 0 Then Return
            ' Only the first chart area is drawn, and every series is drawn on it whatever its
            ' ChartArea name. Every ChartType is drawn as a polyline. The library control instead
            ' draws each series in its named area and by its own type.
            Dim area As ChartArea = ChartAreas(0)

            Dim xMin, xMax, yMin, yMax As Double
            AxisRange(area.AxisX, True, xMin, xMax)
            AxisRange(area.AxisY, False, yMin, yMax)
            Dim xTicks As List(Of Double) = TickValues(area.AxisX, xMin, xMax)
            Dim yTicks As List(Of Double) = TickValues(area.AxisY, yMin, yMax)

            ' Margins from the sizes of the labels and titles.
            Dim labelHeight As Integer = CInt(Math.Ceiling(Font.GetHeight(g)))
            Dim yLabelWidth As Integer = 0
            For Each v As Double In yTicks
                yLabelWidth = Math.Max(yLabelWidth, CInt(Math.Ceiling(g.MeasureString(LabelText(area.AxisY, v), Font).Width)))
            Next
            Dim lastXLabelWidth As Integer = 0
            If xTicks.Count > 0 Then
                lastXLabelWidth = CInt(Math.Ceiling(g.MeasureString(LabelText(area.AxisX, xTicks(xTicks.Count - 1)), Font).Width))
            End If
            Dim xTitleHeight As Integer = TitleHeight(g, area.AxisX)
            Dim yTitleHeight As Integer = TitleHeight(g, area.AxisY)

            Dim left As Integer = Gap + yTitleHeight + Gap + yLabelWidth + TickLength
            Dim top As Integer = Gap + labelHeight \ 2
            Dim right As Integer = Gap + lastXLabelWidth \ 2
            Dim bottom As Integer = TickLength + labelHeight + Gap + xTitleHeight + Gap
            Dim plot As New Rectangle(left, top, ClientSize.Width - left - right, ClientSize.Height - top - bottom)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            ' Axes, ticks and labels.
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            Using centred As New StringFormat()
                centred.Alignment = StringAlignment.Center
                For Each v As Double In xTicks
                    Dim px As Single = MapX(v, xMin, xMax, plot)
                    g.DrawLine(Pens.Black, px, plot.Bottom, px, plot.Bottom + TickLength)
                    g.DrawString(LabelText(area.AxisX, v), Font, Brushes.Black, px, plot.Bottom + TickLength, centred)
                Next
            End Using
            Using rightAligned As New StringFormat()
                rightAligned.Alignment = StringAlignment.Far
                rightAligned.LineAlignment = StringAlignment.Center
                For Each v As Double In yTicks
                    Dim py As Single = MapY(v, yMin, yMax, plot)
                    g.DrawLine(Pens.Black, plot.Left - TickLength, py, plot.Left, py)
                    g.DrawString(LabelText(area.AxisY, v), Font, Brushes.Black, plot.Left - TickLength, py, rightAligned)
                Next
            End Using

            ' Titles: X below the labels, Y at the left turned by 90 degrees (Far is the top end).
            Using titleFormat As New StringFormat()
                If area.AxisX.Title <> "" Then
                    titleFormat.Alignment = area.AxisX.TitleAlignment
                    Dim box As New RectangleF(plot.Left, plot.Bottom + TickLength + labelHeight + Gap, plot.Width, xTitleHeight)
                    g.DrawString(area.AxisX.Title, area.AxisX.TitleFont, Brushes.Black, box, titleFormat)
                End If
                If area.AxisY.Title <> "" Then
                    titleFormat.Alignment = area.AxisY.TitleAlignment
                    Dim saved As GraphicsState = g.Save()
                    g.TranslateTransform(Gap, plot.Bottom)
                    g.RotateTransform(-90)
                    g.DrawString(area.AxisY.Title, area.AxisY.TitleFont, Brushes.Black, New RectangleF(0, 0, plot.Height, yTitleHeight), titleFormat)
                    g.Restore(saved)
                End If
            End Using

            ' Series as polylines, clipped to the plot rectangle. A point that is not a finite
            ' number breaks the line.
            g.SetClip(plot)
            g.SmoothingMode = SmoothingMode.AntiAlias
            For i As Integer = 0 To Series.Count - 1
                Using pen As New Pen(Palette(i Mod Palette.Length), 1.5F)
                    Dim line As New List(Of PointF)
                    For Each p As DataPoint In Series(i).Points
                        If Double.IsNaN(p.XValue) OrElse Double.IsInfinity(p.XValue) OrElse Double.IsNaN(p.YValues(0)) OrElse Double.IsInfinity(p.YValues(0)) Then
                            DrawLine(g, pen, line)
                            line.Clear()
                        Else
                            line.Add(New PointF(MapX(p.XValue, xMin, xMax, plot), MapY(p.YValues(0), yMin, yMax, plot)))
                        End If
                    Next
                    DrawLine(g, pen, line)
                End Using
            Next
            g.ResetClip()
        End Sub

        Private Shared Sub DrawLine(g As Graphics, pen As Pen, line As List(Of PointF))
            If line.Count >= 2 Then g.DrawLines(pen, line.ToArray())
        End Sub

        ' The axis range as set by the program, or else from the points of all series.
        Private Sub AxisRange(ax As Axis, isX As Boolean, ByRef lo As Double, ByRef hi As Double)
            ' Minimum and Maximum are used only as a pair here, so setting just one leaves both
            ' automatic. The library chart keeps whichever bound is set and computes only the
            ' other.
            If ax.Maximum > ax.Minimum AndAlso Not Double.IsInfinity(ax.Maximum - ax.Minimum) Then
                lo = ax.Minimum
                hi = ax.Maximum
                Return
            End If
            lo = Double.PositiveInfinity
            hi = Double.NegativeInfinity
            For Each s As Series In Series
                For Each p As DataPoint In s.Points
                    Dim v As Double = If(isX, p.XValue, p.YValues(0))
                    If Not (Double.IsNaN(v) OrElse Double.IsInfinity(v)) Then
                        lo = Math.Min(lo, v)
                        hi = Math.Max(hi, v)
                    End If
                Next
            Next
            If lo > hi Then
                lo = 0
                hi = 1
            ElseIf lo = hi Then
                lo -= 1
                hi += 1
            End If
        End Sub

        ' Minimum, Minimum + Interval, ... up to Maximum; none when Interval is not positive. With
        ' more than MaxTicks ticks only every n-th is kept.
        Private Shared Function TickValues(ax As Axis, lo As Double, hi As Double) As List(Of Double)
            Dim ticks As New List(Of Double)
            Dim interval As Double = ax.Interval
            ' An Interval of 0 gives no ticks or labels in this stub. The library chart treats 0
            ' as automatic and chooses an interval itself.
            If Not (interval > 0) OrElse Double.IsInfinity(interval) Then Return ticks
            Dim n As Double = Math.Floor((hi - lo) / interval + 0.000000001)
            Dim stride As Double = Math.Max(1, Math.Ceiling(n / MaxTicks))
            Dim k As Double = 0
            While k <= n
                Dim v As Double = lo + k * interval
                If Math.Abs(v) < interval * 0.000000001 Then v = 0
                ticks.Add(v)
                k += stride
            End While
            Return ticks
        End Function

        Private Shared Function LabelText(ax As Axis, v As Double) As String
            If String.IsNullOrEmpty(ax.LabelStyle.Format) Then Return v.ToString()
            Return v.ToString(ax.LabelStyle.Format)
        End Function

        Private Shared Function TitleHeight(g As Graphics, ax As Axis) As Integer
            If String.IsNullOrEmpty(ax.Title) Then Return 0
            Return CInt(Math.Ceiling(ax.TitleFont.GetHeight(g)))
        End Function

        ' Pixel coordinates are kept within +-100000 so GDI+ does not overflow for far points.
        Private Shared Function MapX(v As Double, lo As Double, hi As Double, plot As Rectangle) As Single
            Dim px As Double = plot.Left + (v - lo) / (hi - lo) * plot.Width
            Return CSng(Math.Max(-100000.0, Math.Min(100000.0, px)))
        End Function

        Private Shared Function MapY(v As Double, lo As Double, hi As Double, plot As Rectangle) As Single
            Dim py As Double = plot.Bottom - (v - lo) / (hi - lo) * plot.Height
            Return CSng(Math.Max(-100000.0, Math.Min(100000.0, py)))
        End Function

    End Class

End Namespace
