' Stand-in for the framework's chart (System.Windows.Forms.DataVisualization) under Mono, whose chart
' throws NotImplementedException. Built in off Windows only (see src/WindowsApplication1.vbproj); it
' holds just the members that Form3 calls, keeps the points and paints them plainly.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
        Spline
    End Enum

    Public Enum MarkerStyle
        None
        Diamond
    End Enum

    Public Enum ChartColorPalette
        SeaGreen
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Legends As New List(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection
        ''' <summary>
        ''' Stored but never read in this stub: every series is drawn in sea green, whereas the real
        ''' Chart takes series colours from the palette.
        ''' </summary>
        Public Property Palette As ChartColorPalette
        Public Property BorderlineColor As Color

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Only repaints in this stub; the real Chart also resets the axis values it had calculated
        ''' automatically.
        ''' </summary>
        Public Sub ResetAutoValues()
            Invalidate()
        End Sub

        ''' <summary>
        ''' Paints only the first chart area and never draws legends, so a series' ChartArea and
        ''' Legend names are ignored here, unlike the real Chart.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            Dim area As ChartArea = ChartAreas(0)
            Dim plot As New RectangleF(0, 0, Width, Height)
            If Not area.InnerPlotPosition.Auto Then
                With area.InnerPlotPosition
                    plot = New RectangleF(.X * Width / 100, .Y * Height / 100, .Width * Width / 100, .Height * Height / 100)
                End With
            End If
            Dim g As Graphics = e.Graphics
            Using back As New SolidBrush(area.BackColor)
                g.FillRectangle(back, plot)
            End Using
            ' Major grid lines at each tenth of the area, then the axes.
            Using xGrid As New Pen(area.AxisX.MajorGrid.LineColor), yGrid As New Pen(area.AxisY.MajorGrid.LineColor),
                  xAxis As New Pen(Color.Black, area.AxisX.LineWidth), yAxis As New Pen(Color.Black, area.AxisY.LineWidth)
                For i As Integer = 0 To 10
                    Dim x As Single = plot.Left + plot.Width * i / 10
                    Dim y As Single = plot.Top + plot.Height * i / 10
                    If area.AxisX.MajorGrid.Enabled Then g.DrawLine(xGrid, x, plot.Top, x, plot.Bottom)
                    If area.AxisY.MajorGrid.Enabled Then g.DrawLine(yGrid, plot.Left, y, plot.Right, y)
                Next
                g.DrawLine(yAxis, plot.Left, plot.Top, plot.Left, plot.Bottom)
                g.DrawLine(xAxis, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            End Using

            For Each s As Series In Series
                If s.Points.Count = 0 Then Continue For
                Dim places(s.Points.Count - 1) As PointF
                For i As Integer = 0 To places.Length - 1
                    Dim value As Double = s.Points(i).YValues(0)
                    places(i) = New PointF(CSng(plot.Left + plot.Width * i / area.AxisX.Maximum),
                        CSng(plot.Bottom - plot.Height * (value - area.AxisY.Minimum) / (area.AxisY.Maximum - area.AxisY.Minimum)))
                Next
                ' The SeaGreen palette's first colour.
                Using line As New Pen(Color.SeaGreen, s.BorderWidth)
                    If places.Length > 1 AndAlso s.ChartType = SeriesChartType.Spline Then
                        g.DrawCurve(line, places)
                    ElseIf places.Length > 1 Then
                        g.DrawLines(line, places)
                    End If
                End Using
                For i As Integer = 0 To places.Length - 1
                    Dim p As PointF = places(i)
                    Dim half As Single = s.MarkerSize / 2.0F
                    If s.MarkerStyle = MarkerStyle.Diamond Then
                        g.FillPolygon(Brushes.SeaGreen, {New PointF(p.X, p.Y - half), New PointF(p.X + half, p.Y), New PointF(p.X, p.Y + half), New PointF(p.X - half, p.Y)})
                    End If
                    If s.IsValueShownAsLabel Then g.DrawString(s.Points(i).YValues(0).ToString(), Font, Brushes.Black, p.X, p.Y - half - Font.Height)
                Next
            Next
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits KeyedCollection(Of String, Series)

        Protected Overrides Function GetKeyForItem(item As Series) As String
            Return item.Name
        End Function
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BackColor As Color
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property InnerPlotPosition As New ElementPosition
    End Class

    Public Class Axis
        Public Property LineWidth As Integer = 1
        Public ReadOnly Property MajorGrid As New Grid
        Public Property Minimum As Double
        ''' <summary>
        ''' Axis range defaults to 0–100 in this stub, whereas the real Axis defaults both ends to
        ''' NaN and scales them to the data.
        ''' </summary>
        Public Property Maximum As Double = 100
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
        Public Property Enabled As Boolean = True
    End Class

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property ChartType As SeriesChartType
        Public Property BorderWidth As Integer = 1
        Public Property MarkerSize As Integer = 5
        Public Property MarkerStyle As MarkerStyle
        Public Property IsValueShownAsLabel As Boolean
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits List(Of DataPoint)

        ''' <summary>
        ''' Returns nothing here; the real AddY returns the new point's index.
        ''' </summary>
        Public Sub AddY(yValue As Double)
            Add(New DataPoint With {.YValues = {yValue}})
        End Sub
    End Class

    Public Class DataPoint
        Public Property YValues As Double()
    End Class

End Namespace
