' Stand-in for the chart control of System.Windows.Forms.DataVisualization, which Mono implements
' only as NotImplementedException. It holds the members Form1 uses and paints each series plainly.

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum DateTimeIntervalType
        Number
    End Enum

    Public Enum SeriesChartType
        Point
        Line
    End Enum

    Public Class ChartNamedElement
        Public Property Name As String
        Friend Chart As Chart
    End Class

    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Private ReadOnly owner As Chart

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No element named " & name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Chart = owner
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    Public Class AxisScaleBreakStyle
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class LabelStyle
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Axis
        ''' <summary>
        ''' Minimum and Maximum default to 0 in this stub, and PaintArea scales X between them as
        ''' set, so an axis left at 0 to 0 divides by zero; in the library both default to NaN,
        ''' which lets the chart pick the range from the data.
        ''' </summary>
        Public Property Minimum As Double
        Public Property Maximum As Double
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IsMarginVisible As Boolean = True
        Public Property LineColor As Color = Color.Black
        Public Property InterlacedColor As Color
        Public Property TitleForeColor As Color = Color.Black
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property MinorTickMark As New TickMark
        Public ReadOnly Property ScaleBreakStyle As New AxisScaleBreakStyle
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Property BackColor As Color
        Public Property BackSecondaryColor As Color
        Public Property BorderColor As Color
        Public Property ShadowColor As Color
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property BackColor As Color
        Public Property Enabled As Boolean = True
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property AxisLabel As String = ""
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly series As Series

        Friend Sub New(series As Series)
            Me.series = series
        End Sub

        ''' <summary>Replaces the points with the pairs of xValues and yValues. String X values
        ''' become axis labels, with point i at X = i + 1.</summary>
        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            Clear()
            Dim ys = yValues.GetEnumerator()
            Dim i = 0
            For Each x In xValues
                If Not ys.MoveNext() Then Exit For
                i += 1
                Dim point As New DataPoint With {.YValues = {Convert.ToDouble(ys.Current)}}
                If TypeOf x Is String Then
                    point.XValue = i
                    point.AxisLabel = CStr(x)
                Else
                    point.XValue = Convert.ToDouble(x)
                End If
                Add(point)
            Next
            If series.Chart IsNot Nothing Then series.Chart.Invalidate()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartArea As String
        Public Property Legend As String
        ''' <summary>
        ''' Series default to Point and Blue here, while the library's Series defaults to Column
        ''' with an empty color that the chart fills from its palette.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Point
        Public Property Color As Color = Color.Blue
        Public Property BorderWidth As Integer = 1
        Public Property Font As Font = Control.DefaultFont
        Public Property IsValueShownAsLabel As Boolean
        Public Property LabelForeColor As Color = Color.Black
        Public Property LabelBackColor As Color = Color.Transparent
        Public Property LabelBorderColor As Color = Color.Transparent
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Series As ChartNamedElementCollection(Of Series)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me)
            Legends = New ChartNamedElementCollection(Of Legend)(Me)
            Series = New ChartNamedElementCollection(Of Series)(Me)
        End Sub

        ''' <summary>
        ''' BeginInit does nothing in this stub.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each area In ChartAreas
                PaintArea(e.Graphics, area)
            Next
        End Sub

        Private Sub PaintArea(g As Graphics, area As ChartArea)
            Dim inArea = Series.Where(Function(s) s.ChartArea = area.Name).ToList()
            Dim points = inArea.SelectMany(Function(s) s.Points).ToList()
            Dim xMin = area.AxisX.Minimum
            Dim xMax = area.AxisX.Maximum
            Dim yMin = area.AxisY.Minimum
            ' AxisY.Maximum is ignored by this stub, unlike the library, which uses it when set.
            ' The top of the Y scale is the largest first Y value of the area's points, or yMin
            ' when there are none. With no points and yMin 0, the next line lifts yMax to 1.
            Dim yMax = points.Select(Function(p) p.YValues(0)).DefaultIfEmpty(yMin).Max()
            If yMax <= yMin Then yMax = yMin + 1
            Dim plot As New Rectangle(30, 10, ClientSize.Width - 40, ClientSize.Height - 45)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Dim toX = Function(x As Double) CSng(plot.Left + (x - xMin) / (xMax - xMin) * plot.Width)
            Dim toY = Function(y As Double) CSng(plot.Bottom - (y - yMin) / (yMax - yMin) * plot.Height)
            Dim font = Me.Font

            Using back As New SolidBrush(area.BackColor), grid As New Pen(area.AxisY.MajorGrid.LineColor),
                  yText As New SolidBrush(area.AxisY.LabelStyle.ForeColor), xText As New SolidBrush(area.AxisX.LabelStyle.ForeColor)
                ' Legends, minor grids, tick marks and the X grid are not drawn by this stub. The
                ' library draws them when they are enabled.
                g.FillRectangle(back, plot)
                Dim yStep = If(area.AxisY.Interval > 0, area.AxisY.Interval, (yMax - yMin) / 5)
                For y = yMin To yMax + yStep / 1000 Step yStep
                    g.DrawLine(grid, plot.Left, toY(y), plot.Right, toY(y))
                    g.DrawString(y.ToString(), font, yText, 0, toY(y) - font.Height / 2.0F)
                Next
                Dim labelled = points.Where(Function(p) p.AxisLabel <> "").GroupBy(Function(p) p.XValue)
                For Each p In labelled.Select(Function(group) group.First())
                    Dim size = g.MeasureString(p.AxisLabel, font)
                    g.DrawString(p.AxisLabel, font, xText, toX(p.XValue) - size.Width / 2, plot.Bottom + 3 + If(CInt(p.XValue) Mod 2 = 0, size.Height, 0))
                Next
            End Using
            Using xAxis As New Pen(area.AxisX.LineColor), yAxis As New Pen(area.AxisY.LineColor)
                g.DrawLine(xAxis, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                g.DrawLine(yAxis, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using

            For Each s In inArea
                ' A point below the Y minimum is hidden.
                Dim visible = s.Points.Where(Function(p) p.YValues(0) >= yMin).ToArray()
                Dim shown = visible.Select(Function(p) New PointF(toX(p.XValue), toY(p.YValues(0)))).ToArray()
                Using line As New Pen(s.Color, s.BorderWidth), marker As New SolidBrush(s.Color)
                    If s.ChartType = SeriesChartType.Line AndAlso shown.Length > 1 Then
                        g.DrawLines(line, shown)
                    ElseIf s.ChartType = SeriesChartType.Point Then
                        For Each p In shown
                            g.FillEllipse(marker, p.X - 4, p.Y - 4, 8, 8)
                        Next
                    End If
                End Using
                If Not s.IsValueShownAsLabel Then Continue For
                Using label As New SolidBrush(s.LabelForeColor), labelBack As New SolidBrush(s.LabelBackColor)
                    For i = 0 To shown.Length - 1
                        Dim text = visible(i).YValues(0).ToString()
                        Dim size = g.MeasureString(text, s.Font)
                        Dim place As New RectangleF(shown(i).X - size.Width / 2, shown(i).Y - size.Height - 4, size.Width, size.Height)
                        ' Below the point where there is no room above it.
                        If place.Top < 0 Then place.Y = shown(i).Y + 4
                        g.FillRectangle(labelBack, place)
                        g.DrawString(text, s.Font, label, place.Location)
                    Next
                End Using
            Next
        End Sub
    End Class

End Namespace
