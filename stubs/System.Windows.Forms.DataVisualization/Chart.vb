' Stand-in for System.Windows.Forms.DataVisualization: Mono's chart control throws
' NotImplementedException, and a renderer is not rebuilt here. Only the members frmGraph calls:
' the chart keeps its areas, series, points and legends, and paints each series as lines between
' its points, scaled to its area's axis Minimum/Maximum, with axis titles and grid.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum SeriesChartType
        Point = 0
        Line = 3
    End Enum

    Public Enum TextOrientation
        Auto
        Horizontal
        Rotated90
        Rotated270
        Stacked
    End Enum

    Public Class Grid
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LineWidth As Integer = 1
    End Class

    Public Class TickMark
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class LabelStyle
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public Property TitleFont As Font = Control.DefaultFont
        Public Property TitleForeColor As Color = Color.Black
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property Interval As Double
        Public Property Maximum As Double = Double.NaN
        Public Property Minimum As Double = Double.NaN
        Public Property InterlacedColor As Color
        Public Property TextOrientation As TextOrientation
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property LabelStyle As New LabelStyle
    End Class

    ' Position in percent of the chart.
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single = 100
        Public Property Height As Single = 100
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color
        Public ReadOnly Property Position As New ElementPosition
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
    End Class

    Public Class Legend
        Public Property Name As String = ""
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property TitleForeColor As Color
        Public Property Enabled As Boolean = True
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValue As Double
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Function AddXY(ByVal xValue As Object, ByVal yValue As Object) As Integer
            Add(New DataPoint With {.XValue = CDbl(xValue), .YValue = CDbl(yValue)})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property Color As Color = Color.Black
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property BorderWidth As Integer = 1
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property YAxisType As AxisType = AxisType.Primary
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    ' A chart collection: any change repaints the chart that owns it.
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly _chart As Chart

        Friend Sub New(ByVal chart As Chart)
            _chart = chart
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            _chart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            _chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _chart.Invalidate()
        End Sub
    End Class

    Public Class PrintingManager
        Private ReadOnly _chart As Chart

        Friend Sub New(ByVal chart As Chart)
            _chart = chart
        End Sub

        Public Sub PrintPaint(ByVal graphics As Graphics, ByVal position As Rectangle)
            _chart.Draw(graphics, position)
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Series As ChartElementCollection(Of Series)
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend)
        Public ReadOnly Property Printing As PrintingManager

        Public Sub New()
            ChartAreas = New ChartElementCollection(Of ChartArea)(Me)
            Series = New ChartElementCollection(Of Series)(Me)
            Legends = New ChartElementCollection(Of Legend)(Me)
            Printing = New PrintingManager(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>
        ''' This stub paints no legend and ignores Legends and Legend.Enabled, while the real Chart
        ''' draws each enabled legend with its series' names.
        ''' </summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            For Each area As ChartArea In ChartAreas
                Dim r As RectangleF = bounds
                If Not area.Position.Auto Then
                    r = New RectangleF(bounds.X + bounds.Width * area.Position.X / 100, bounds.Y + bounds.Height * area.Position.Y / 100,
                                       bounds.Width * area.Position.Width / 100, bounds.Height * area.Position.Height / 100)
                End If
                If area.BackColor.A > 0 Then
                    Using b As New SolidBrush(area.BackColor)
                        g.FillRectangle(b, r)
                    End Using
                End If
                Dim plot As New RectangleF(r.X + 60, r.Y + 10, r.Width - 120, r.Height - 55)
                If plot.Width <= 0 OrElse plot.Height <= 0 Then Continue For

                Dim mine As New List(Of Series)
                For Each s As Series In Series
                    If s.ChartArea = "" OrElse s.ChartArea = area.Name Then mine.Add(s)
                Next
                Dim x0, x1, y0, y1, z0, z1 As Double
                Range(area.AxisX, mine, Nothing, True, x0, x1)
                Range(area.AxisY, mine, AxisType.Primary, False, y0, y1)
                Range(area.AxisY2, mine, AxisType.Secondary, False, z0, z1)

                ' The X axis is drawn even when AxisX.Enabled is False; the real Chart hides a
                ' disabled axis.
                DrawAxis(g, area.AxisX, plot, x0, x1, 0)
                If area.AxisY.Enabled <> AxisEnabled.False Then DrawAxis(g, area.AxisY, plot, y0, y1, 1)
                If area.AxisY2.Enabled <> AxisEnabled.False Then DrawAxis(g, area.AxisY2, plot, z0, z1, 2)
                Using p As New Pen(Color.Gray)
                    g.DrawRectangle(p, plot.X, plot.Y, plot.Width, plot.Height)
                End Using

                Dim oldClip As Region = g.Clip
                g.SetClip(plot)
                ' ChartType is ignored here, so a Point series is drawn as joined lines, where the
                ' real Chart draws separate markers with no connecting line.
                For Each s As Series In mine
                    If s.Points.Count < 2 Then Continue For
                    Dim lo As Double = If(s.YAxisType = AxisType.Secondary, z0, y0)
                    Dim hi As Double = If(s.YAxisType = AxisType.Secondary, z1, y1)
                    Dim pts(s.Points.Count - 1) As PointF
                    For i As Integer = 0 To s.Points.Count - 1
                        pts(i) = New PointF(CSng(plot.X + (s.Points(i).XValue - x0) / (x1 - x0) * plot.Width),
                                            CSng(plot.Bottom - (s.Points(i).YValue - lo) / (hi - lo) * plot.Height))
                    Next
                    Using p As New Pen(s.Color, Math.Max(1, s.BorderWidth))
                        p.DashStyle = ToDash(s.BorderDashStyle)
                        g.DrawLines(p, pts)
                    End Using
                Next
                g.Clip = oldClip
            Next
        End Sub

        ' The axis's own Minimum/Maximum, or else the span of the points drawn against it.
        Private Sub Range(ByVal ax As Axis, ByVal list As List(Of Series), ByVal yType As AxisType?, ByVal isX As Boolean,
                          ByRef lo As Double, ByRef hi As Double)
            Dim dLo As Double = Double.MaxValue, dHi As Double = Double.MinValue
            For Each s As Series In list
                If Not isX AndAlso s.YAxisType <> yType.Value Then Continue For
                For Each pt As DataPoint In s.Points
                    Dim v As Double = If(isX, pt.XValue, pt.YValue)
                    dLo = Math.Min(dLo, v)
                    dHi = Math.Max(dHi, v)
                Next
            Next
            If dLo > dHi Then dLo = 0 : dHi = 1
            ' Without a set Minimum, this stub always starts the axis at zero or below, even when
            ' all points are far above zero.
            lo = If(Double.IsNaN(ax.Minimum), Math.Min(0, dLo), ax.Minimum)
            hi = If(Double.IsNaN(ax.Maximum), dHi, ax.Maximum)
            If hi <= lo Then hi = lo + 1
        End Sub

        ' kind 0: X (bottom), 1: Y (left), 2: Y2 (right).
        Private Sub DrawAxis(ByVal g As Graphics, ByVal ax As Axis, ByVal plot As RectangleF, ByVal lo As Double, ByVal hi As Double, ByVal kind As Integer)
            Dim stp As Double = ax.Interval
            If stp <= 0 OrElse (hi - lo) / stp > 50 Then stp = (hi - lo) / 10
            Dim font As Font = Control.DefaultFont
            Using gp As New Pen(ax.MajorGrid.LineColor, Math.Max(1, ax.MajorGrid.LineWidth)),
                  lb As New SolidBrush(ax.LabelStyle.ForeColor),
                  tb As New SolidBrush(ax.TitleForeColor)
                gp.DashStyle = ToDash(ax.MajorGrid.LineDashStyle)
                Dim n As Integer = CInt(Math.Floor((hi - lo) / stp + 0.000001))
                For i As Integer = 0 To n
                    Dim v As Double = lo + i * stp
                    Dim t As String = Math.Round(v, 3).ToString()
                    Dim sz As SizeF = g.MeasureString(t, font)
                    If kind = 0 Then
                        Dim x As Single = CSng(plot.X + (v - lo) / (hi - lo) * plot.Width)
                        g.DrawLine(gp, x, plot.Y, x, plot.Bottom)
                        g.DrawString(t, font, lb, x - sz.Width / 2, plot.Bottom + 2)
                    Else
                        Dim y As Single = CSng(plot.Bottom - (v - lo) / (hi - lo) * plot.Height)
                        g.DrawLine(gp, plot.X, y, plot.Right, y)
                        Dim x As Single = If(kind = 1, plot.X - sz.Width - 2, plot.Right + 2)
                        g.DrawString(t, font, lb, x, y - sz.Height / 2)
                    End If
                Next
                If ax.Title <> "" Then
                    Dim tf As Font = If(ax.TitleFont, font)
                    Dim ts As SizeF = g.MeasureString(ax.Title, tf)
                    If kind = 0 Then
                        g.DrawString(ax.Title, tf, tb, plot.X + (plot.Width - ts.Width) / 2, plot.Bottom + 20)
                    Else
                        Dim st As GraphicsState = g.Save()
                        g.TranslateTransform(If(kind = 1, plot.X - 58, plot.Right + 58), plot.Y + (plot.Height + If(kind = 1, ts.Width, -ts.Width)) / 2)
                        g.RotateTransform(If(kind = 1, -90, 90))
                        g.DrawString(ax.Title, tf, tb, 0, 0)
                        g.Restore(st)
                    End If
                End If
            End Using
        End Sub

        Private Shared Function ToDash(ByVal s As ChartDashStyle) As DashStyle
            Select Case s
                Case ChartDashStyle.Dash : Return DashStyle.Dash
                Case ChartDashStyle.DashDot : Return DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : Return DashStyle.DashDotDot
                Case ChartDashStyle.Dot : Return DashStyle.Dot
                Case Else : Return DashStyle.Solid
            End Select
        End Function
    End Class

End Namespace
