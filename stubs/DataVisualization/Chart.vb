' Stand-in for System.Windows.Forms.DataVisualization (charting). Mono's own library throws
' NotImplementedException from Chart.BeginInit, so Form1 could not be created with it, and no
' package serves the library for .NET Framework. This holds only what Form1 and its designer use:
' it keeps the points it is given and draws each series as a plain line, with the series names.

Public Enum Docking
    Top
End Enum

Public Enum SeriesChartType
    Area
End Enum

Public Class Cursor
    Public Property IsUserSelectionEnabled As Boolean
End Class

Public Class ChartArea
    Public Property Name As String
    Public ReadOnly Property CursorX As New Cursor
    Public ReadOnly Property CursorY As New Cursor
End Class

Public Class Legend
    Public Property Name As String
    Public Property Docking As Docking
End Class

Public Class DataPoint
    Public Property AxisLabel As String
    Public Property YValues As Double()
End Class

Public Class DataPointCollection
    Inherits List(Of DataPoint)

    ' The chart that draws these points, set by Chart.EndInit; it is redrawn when they change.
    Friend Chart As Chart

    Public Sub AddXY(ByVal xValue As Object, ByVal yValue As Object)
        Add(New DataPoint With {.AxisLabel = CStr(xValue), .YValues = {CDbl(yValue)}})
        Chart?.Invalidate()
    End Sub

    Public Shadows Sub Clear()
        MyBase.Clear()
        Chart?.Invalidate()
    End Sub
End Class

Public Class Series
    Public Property Name As String
    Public Property ChartArea As String
    Public Property Legend As String
    Public Property ChartType As SeriesChartType
    Public ReadOnly Property Points As New DataPointCollection
End Class

Public Class Chart
    Inherits Control
    Implements System.ComponentModel.ISupportInitialize

    Public ReadOnly Property ChartAreas As New List(Of ChartArea)
    Public ReadOnly Property Legends As New List(Of Legend)
    Public ReadOnly Property Series As New List(Of Series)

    Public Sub New()
        BackColor = Color.White
        DoubleBuffered = True
        ResizeRedraw = True
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        For Each s As Series In Series
            s.Points.Chart = Me
        Next
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim colors As Color() = {Color.SteelBlue, Color.OrangeRed, Color.SeaGreen}
        Dim dMin As Double = 0, dMax As Double = 0
        For Each s As Series In Series
            For Each p As DataPoint In s.Points
                dMin = Math.Min(dMin, p.YValues(0))
                dMax = Math.Max(dMax, p.YValues(0))
            Next
        Next
        If dMax = dMin Then dMax = dMin + 1
        Dim iTop As Integer = Font.Height + 6
        Dim iHeight As Integer = Height - iTop - 4
        Dim x As Single = 4
        For i As Integer = 0 To Series.Count - 1
            Using pen As New Pen(colors(i Mod colors.Length)), brush As New SolidBrush(pen.Color)
                e.Graphics.DrawString(Series(i).Name, Font, brush, x, 2)
                x += e.Graphics.MeasureString(Series(i).Name, Font).Width + 12
                Dim pts As DataPointCollection = Series(i).Points
                If pts.Count < 2 Then Continue For
                Dim line(pts.Count - 1) As PointF
                For j As Integer = 0 To pts.Count - 1
                    line(j) = New PointF(CSng(4 + j * (Width - 9) / (pts.Count - 1)), _
                        CSng(iTop + (dMax - pts(j).YValues(0)) * iHeight / (dMax - dMin)))
                Next
                e.Graphics.DrawLines(pen, line)
            End Using
        Next
    End Sub

End Class
