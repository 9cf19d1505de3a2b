' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), which Mono ships mostly unimplemented.
' It keeps the chart areas, legends, titles, series and their points that the forms set up and fill, and paints a plain
' picture of them: the titles, each series' points as bars (pies too; lines for line, spline, area and point series)
' with their labels, and a row of legend entries. A text X value becomes the point's label and the points stand in
' order, as in the real control. Style settings (skins, gradients, dash styles, grids) are kept but not drawn.
Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Only six chart types exist here, numbered 0 to 5. The library has many more and numbers them
    ''' differently (Line is 3 and Column is 10 there), so only the names match.
    ''' </summary>
    Public Enum SeriesChartType
        Point
        Line
        Spline
        Column
        Area
        Pie
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDotDot
        Solid
    End Enum

    Public Enum GradientStyle
        None
        TopBottom
    End Enum

    Public Enum ChartColorPalette
        None
        BrightPastel
    End Enum

    ''' <summary>
    ''' Only Right and Bottom exist here, whereas the library also has Top and Left. Whatever the
    ''' setting, this stub paints the legend along the bottom.
    ''' </summary>
    Public Enum Docking
        Right
        Bottom
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
    End Enum

    Public Enum LegendTableStyle
        Auto
        Wide
    End Enum

    Public Enum BorderSkinStyle
        None
        Emboss
    End Enum

    ''' <summary>A part of a chart that the chart's collections find by name.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Owner As Chart
    End Class

    ''' <summary>A chart's list of parts, indexed by position or by name.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Private ReadOnly mChart As Chart

        Friend Sub New(ByVal chart As Chart)
            mChart = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("A chart element with the name '" & name & "' could not be found in the '" & GetType(T).Name & "' collection.")
            End Get
        End Property

        ''' <summary>
        ''' An element whose name is already in the collection is accepted here, whereas the
        ''' library's collection throws ArgumentException for a duplicate name.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Owner = mChart
            MyBase.InsertItem(index, item)
            mChart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            mChart.Invalidate()
        End Sub
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class Axis
        Public Property Interval As Double
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Title As String = ""
        Public Property TitleFont As Font
        Public Property MajorGrid As New Grid
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
        Public Property BackColor As Color = Color.Empty
        Public Property BackSecondaryColor As Color = Color.Empty
        Public Property ShadowColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
    End Class

    Public Class Legend
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
        Public Property Docking As Docking = Docking.Right
        Public Property IsTextAutoFit As Boolean = True
        Public Property Font As Font
        Public Property TableStyle As LegendTableStyle
        Public Property Alignment As StringAlignment
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
    End Class

    Public Class BorderSkin
        Public Property SkinStyle As BorderSkinStyle
        Public Property PageColor As Color = Color.White
        Public Property BackColor As Color = Color.Gray
        Public Property BackSecondaryColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Black
        Public Property BorderDashStyle As ChartDashStyle
        Public Property BorderWidth As Integer = 1
    End Class

    ''' <summary>One point: its X value (or, for a text X, its label) and its Y values.</summary>
    Public Class DataPoint
        Public Property XValue As Double
        Public Property AxisLabel As String = ""
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly mSeries As Series

        Friend Sub New(ByVal series As Series)
            mSeries = series
        End Sub

        ''' <summary>Adds a point. A text X becomes the point's label; numbers, and text that reads as a number, are taken as Y values.</summary>
        Public Function AddXY(ByVal xValue As Object, ByVal ParamArray yValue As Object()) As Integer
            Dim p As New DataPoint
            If TypeOf xValue Is String Then
                p.AxisLabel = CStr(xValue)
            ElseIf TypeOf xValue Is Date Then
                p.XValue = CDate(xValue).ToOADate()
            ElseIf xValue IsNot Nothing AndAlso Not IsDBNull(xValue) Then
                p.XValue = CDbl(xValue)
            End If
            p.YValues = Array.ConvertAll(yValue, Function(y) If(y Is Nothing OrElse IsDBNull(y), 0.0, CDbl(y)))
            Add(p)
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            If mSeries.Owner IsNot Nothing Then mSeries.Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If mSeries.Owner IsNot Nothing Then mSeries.Owner.Invalidate()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Legend As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property IsValueShownAsLabel As Boolean
        Public Property LabelFormat As String = ""
        Public Property LabelForeColor As Color = Color.Black
        Public Property Font As Font
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property BorderWidth As Integer = 1
        Public Property MarkerStyle As MarkerStyle
        Public Property MarkerSize As Integer = 5
        Public Property YValuesPerPoint As Integer = 1
        Public ReadOnly Property Points As DataPointCollection
    End Class

    ''' <summary>A point as the chart's painting places it: its series and its position there.</summary>
    Friend Class Plotted
        Public S As Series
        Public P As DataPoint
        Public J As Integer
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly DefaultColors As Color() = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.IndianRed, Color.MediumPurple, Color.Goldenrod}

        Public Sub New()
            Series = New ChartNamedElementCollection(Of Series)(Me)
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me)
            Legends = New ChartNamedElementCollection(Of Legend)(Me)
            Titles = New ChartNamedElementCollection(Of Title)(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public ReadOnly Property Series As ChartNamedElementCollection(Of Series)
        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Titles As ChartNamedElementCollection(Of Title)
        Public ReadOnly Property BorderSkin As New BorderSkin
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderlineColor As Color = Color.Empty
        Public Property BorderlineDashStyle As ChartDashStyle = ChartDashStyle.NotSet
        Public Property BorderlineWidth As Integer = 1
        Public Property Palette As ChartColorPalette = ChartColorPalette.BrightPastel
        Public Property PaletteCustomColors As Color() = New Color() {}

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>
        ''' Palette is never read. Colors cycle through PaletteCustomColors when it has any,
        ''' otherwise through the fixed DefaultColors, unlike the library, where the chosen palette
        ''' sets the series colors.
        ''' </summary>
        Private Function PaletteColor(ByVal i As Integer) As Color
            Dim colors As Color() = If(PaletteCustomColors IsNot Nothing AndAlso PaletteCustomColors.Length > 0, PaletteCustomColors, DefaultColors)
            Return colors(i Mod colors.Length)
        End Function

        Private Shared Function LabelOf(ByVal s As Series, ByVal y As Double) As String
            Return If(s.LabelFormat = "", y.ToString(), y.ToString(s.LabelFormat))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            ' Only the first chart area is painted, and each series' ChartArea and Legend names
            ' are ignored. The library places every series in the area it names.
            Dim area As ChartArea = If(ChartAreas.Count > 0, ChartAreas(0), New ChartArea)
            Dim top As Single = 4
            For Each t As Title In Titles
                Dim size As SizeF = g.MeasureString(t.Text, Font)
                g.DrawString(t.Text, Font, Brushes.Black, (Width - size.Width) / 2, top)
                top += size.Height + 2
            Next

            ' The legend: one entry per series, or per point of a pie.
            Dim entries As New List(Of KeyValuePair(Of String, Color))
            If Legends.Count > 0 Then
                For i As Integer = 0 To Series.Count - 1
                    Dim s As Series = Series(i)
                    If s.ChartType = SeriesChartType.Pie Then
                        For j As Integer = 0 To s.Points.Count - 1
                            entries.Add(New KeyValuePair(Of String, Color)(s.Points(j).AxisLabel, PaletteColor(j)))
                        Next
                    ElseIf s.IsVisibleInLegend Then
                        entries.Add(New KeyValuePair(Of String, Color)(s.Name, PaletteColor(i)))
                    End If
                Next
            End If
            Dim bottom As Single = Height - 4 - If(entries.Count > 0, Font.Height + 4, 0)
            Dim lx As Single = 8
            For Each entry In entries
                Using b As New SolidBrush(entry.Value)
                    g.FillRectangle(b, lx, bottom + 6, 10, 10)
                End Using
                g.DrawString(entry.Key, Font, Brushes.Black, lx + 12, bottom + 4)
                lx += 20 + g.MeasureString(entry.Key, Font).Width
            Next

            ' The plot: X by the points' values, or by their position where X was given as text.
            Dim all = Series.SelectMany(Function(s) s.Points.Select(Function(p, j) New Plotted With {.S = s, .P = p, .J = j})).Where(Function(q) q.P.YValues.Length > 0).ToList()
            If all.Count = 0 Then Return
            Dim byIndex As Boolean = all.Any(Function(q) q.P.AxisLabel <> "")
            Dim xOf = Function(q As Plotted) If(byIndex, q.J, q.P.XValue)
            Dim minX As Double = all.Min(Function(q) xOf(q)), maxX As Double = all.Max(Function(q) xOf(q))
            Dim minY As Double = If(Double.IsNaN(area.AxisY.Minimum), Math.Min(0, all.Min(Function(q) q.P.YValues(0))), area.AxisY.Minimum)
            Dim maxY As Double = If(Double.IsNaN(area.AxisY.Maximum), all.Max(Function(q) q.P.YValues(0)), area.AxisY.Maximum)
            If maxY <= minY Then maxY = minY + 1
            Dim plot As New RectangleF(40, top + Font.Height + 4, Math.Max(Width - 60, 1), Math.Max(bottom - top - 3 * Font.Height - 12, 1))
            ' Axis titles use the control's Font and ignore TitleFont, which the library uses for
            ' them.
            g.DrawString(area.AxisY.Title, Font, Brushes.Black, 4, top)
            g.DrawString(area.AxisX.Title, Font, Brushes.Black, plot.Left + (plot.Width - g.MeasureString(area.AxisX.Title, Font).Width) / 2, plot.Bottom + Font.Height + 2)
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            g.DrawString(maxY.ToString(), Font, Brushes.Black, 2, plot.Top - Font.Height / 2)
            g.DrawString(minY.ToString(), Font, Brushes.Black, 2, plot.Bottom - Font.Height / 2)
            Dim slot As Single = CSng(plot.Width / (maxX - minX + 1))
            Dim px = Function(x As Double) CSng(plot.Left + (x - minX + 0.5) * slot)
            Dim py = Function(y As Double) CSng(plot.Bottom - (Math.Min(Math.Max(y, minY), maxY) - minY) / (maxY - minY) * plot.Height)

            ' X labels, thinned out where they would overlap.
            Dim labelled As New HashSet(Of Double)
            Dim lastRight As Single = Single.MinValue
            For Each q In all.OrderBy(Function(r) xOf(r))
                Dim x As Double = xOf(q)
                If labelled.Contains(x) Then Continue For
                labelled.Add(x)
                Dim text As String = If(q.P.AxisLabel <> "", q.P.AxisLabel, q.P.XValue.ToString())
                Dim w As Single = g.MeasureString(text, Font).Width
                If px(x) - w / 2 < lastRight Then Continue For
                g.DrawString(text, Font, Brushes.Black, px(x) - w / 2, plot.Bottom + 2)
                lastRight = px(x) + w / 2 + 4
            Next

            Dim bars As List(Of Series) = Series.Where(Function(s) s.ChartType = SeriesChartType.Column OrElse s.ChartType = SeriesChartType.Pie).ToList()
            For i As Integer = 0 To Series.Count - 1
                Dim s As Series = Series(i)
                Dim pts = all.Where(Function(q) q.S Is s).ToList()
                Dim labelFont As Font = If(s.Font, Font)
                If bars.Contains(s) Then
                    Dim barW As Single = slot * 0.8F / bars.Count
                    For Each q In pts
                        Dim x As Single = px(xOf(q)) - slot * 0.4F + bars.IndexOf(s) * barW
                        Dim y As Single = py(q.P.YValues(0)), y0 As Single = py(Math.Max(0, minY))
                        Using b As New SolidBrush(PaletteColor(If(s.ChartType = SeriesChartType.Pie, q.J, i)))
                            g.FillRectangle(b, x, Math.Min(y, y0), Math.Max(barW, 1), Math.Abs(y0 - y))
                        End Using
                        ' Bar and pie value labels are drawn in black and ignore LabelForeColor,
                        ' which the library applies to these labels too.
                        If s.IsValueShownAsLabel Then g.DrawString(LabelOf(s, q.P.YValues(0)), labelFont, Brushes.Black, x, Math.Min(y, y0) - labelFont.Height)
                    Next
                ElseIf pts.Count > 0 Then
                    Dim line As PointF() = pts.Select(Function(q) New PointF(px(xOf(q)), py(q.P.YValues(0)))).ToArray()
                    Using b As New SolidBrush(PaletteColor(i)), pen As New Pen(PaletteColor(i), Math.Max(s.BorderWidth, 1))
                        If s.ChartType = SeriesChartType.Area Then
                            Dim fill As New List(Of PointF)(line)
                            fill.Add(New PointF(line.Last().X, plot.Bottom))
                            fill.Add(New PointF(line.First().X, plot.Bottom))
                            g.FillPolygon(b, fill.ToArray())
                        ElseIf s.ChartType <> SeriesChartType.Point AndAlso line.Length > 1 Then
                            g.DrawLines(pen, line)
                        End If
                        For j As Integer = 0 To line.Length - 1
                            If s.MarkerStyle <> MarkerStyle.None OrElse s.ChartType = SeriesChartType.Point Then g.FillEllipse(b, line(j).X - s.MarkerSize / 2.0F, line(j).Y - s.MarkerSize / 2.0F, s.MarkerSize, s.MarkerSize)
                            If s.IsValueShownAsLabel Then
                                Using lb As New SolidBrush(s.LabelForeColor)
                                    g.DrawString(LabelOf(s, pts(j).P.YValues(0)), labelFont, lb, line(j).X, line(j).Y - labelFont.Height)
                                End Using
                            End If
                        Next
                    End Using
                End If
            Next
        End Sub
    End Class

End Namespace
