' Stand-in for System.Windows.Forms.DataVisualization.Charting: Mono's copy only throws
' NotImplementedException and no registry serves a net48 build. It lives in its own assembly,
' so the GAC copy is never loaded, and holds only the members that frmMain and its designer use.
' The chart paints plainly: titles, the series over the area's axes, the Y title and the legend.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum ChartDashStyle
        NotSet
        Dash
        Solid
    End Enum
    Public Enum Docking
        Bottom
    End Enum
    Public Enum LegendStyle
        Column
    End Enum
    Public Enum LegendCellType
        Text
        SeriesSymbol
    End Enum
    Public Enum LegendImageStyle
        Rectangle
    End Enum
    Public Enum TextOrientation
        Horizontal
    End Enum
    Public Enum SeriesChartType
        Area
        Line
        Spline
        StepLine
        Column
    End Enum

    ''' <summary>A collection that repaints its chart when it changes.</summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)
        Private ReadOnly owner As Control
        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            owner?.Invalidate()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            owner?.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner?.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartElementCollection(Of Series)
        Friend Sub New(owner As Control)
            MyBase.New(owner)
        End Sub
        ''' <summary>
        ''' An unknown name makes First throw InvalidOperationException here, whereas the library
        ''' throws ArgumentException.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                Return Me.First(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class TitleCollection
        Inherits ChartElementCollection(Of Title)
        Friend Sub New(owner As Control)
            MyBase.New(owner)
        End Sub
        Public Overloads Function Add(text As String) As Title
            Dim title As New Title With {.Text = text}
            Add(title)
            Return title
        End Function
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double() = {0}
        ''' <summary>
        ''' CDbl takes only numbers and numeric strings, so a DateTime X throws here, while the
        ''' library stores DateTime values as OLE Automation dates; only one Y value can be given.
        ''' </summary>
        Public Sub SetValueXY(x As Object, y As Object)
            XValue = CDbl(x)
            YValues(0) = CDbl(y)
        End Sub
        Public Sub SetValueY(y As Object)
            YValues(0) = CDbl(y)
        End Sub
    End Class

    ''' <summary>
    ''' This collection has no owner chart, so adding points does not invalidate the chart here,
    ''' unlike the library; a new point shows at the next repaint caused elsewhere.
    ''' </summary>
    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Public Function AddXY(x As Object, y As Object) As Integer
            Dim point As New DataPoint()
            point.SetValueXY(x, y)
            Add(point)
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Property Name As String
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        ''' <summary>
        ''' Every series defaults to SteelBlue here; the library leaves Color empty and colours each
        ''' series from the chart's palette.
        ''' </summary>
        Public Property Color As Color = Color.SteelBlue
        Public Property IsVisibleInLegend As Boolean = True
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class LabelStyle
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property Title As String = ""
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property TitleFont As Font = Control.DefaultFont
        Public Property TextOrientation As TextOrientation
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property LabelStyle As New LabelStyle
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BorderDashStyle As ChartDashStyle
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Title
        Public Property Text As String = ""
        Public Property Font As Font = Control.DefaultFont
        Public Property ForeColor As Color = Color.Black
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
    End Class

    Public Class LegendCell
        Public Sub New(cellType As LegendCellType, text As String, alignment As ContentAlignment)
            Me.CellType = cellType
            Me.Text = text
            Me.Alignment = alignment
        End Sub
        Public Property CellType As LegendCellType
        Public Property Text As String
        Public Property Alignment As ContentAlignment
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font
    End Class

    Public Class LegendItem
        Public ReadOnly Property Cells As New Collection(Of LegendCell)
        Public Property Color As Color
        Public Property ImageStyle As LegendImageStyle
    End Class

    Public Class Legend
        Public Property Alignment As StringAlignment
        Public Property Docking As Docking
        Public Property LegendStyle As LegendStyle
        Public ReadOnly Property CustomItems As New Collection(Of LegendItem)
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Sub New()
            ChartAreas = New ChartElementCollection(Of ChartArea)(Me)
            Series = New SeriesCollection(Me)
            Legends = New ChartElementCollection(Of Legend)(Me)
            Titles = New TitleCollection(Me)
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        Public ReadOnly Property ChartAreas As ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend)
        Public ReadOnly Property Titles As TitleCollection

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim bounds As New Rectangle(8, 4, Width - 16, Height - 8)
            For Each title As Title In Titles
                Dim size As Size = TextRenderer.MeasureText(title.Text, title.Font)
                ' Only TopRight is honoured and every other alignment centres the title, while the
                ' library places titles by all their alignments.
                Dim flags As TextFormatFlags = If(title.Alignment = ContentAlignment.TopRight, TextFormatFlags.Right, TextFormatFlags.HorizontalCenter)
                TextRenderer.DrawText(g, title.Text, title.Font, New Rectangle(bounds.X, bounds.Y, bounds.Width, size.Height), title.ForeColor, flags)
                bounds.Y += size.Height
                bounds.Height -= size.Height
            Next
            ' Only CustomItems are drawn, always centred along the bottom; series entries,
            ' IsVisibleInLegend, Docking and Alignment go unused, while the library lists visible
            ' series by default and docks on the right unless told otherwise.
            For Each legend As Legend In Legends
                Dim legendHeight As Integer = PaintLegend(g, legend, bounds)
                bounds.Height -= legendHeight + 4
            Next
            ' Only the first chart area is painted and it takes all the space left, unlike the
            ' library, which lays out every area.
            If ChartAreas.Count > 0 Then PaintArea(g, ChartAreas(0), bounds)
        End Sub

        ''' <summary>The legend's custom items as a grid of their cells, at the bottom of bounds.</summary>
        Private Function PaintLegend(g As Graphics, legend As Legend, bounds As Rectangle) As Integer
            Dim widths As New List(Of Integer)
            Dim rowHeight As Integer = Font.Height + 6
            For Each item As LegendItem In legend.CustomItems
                For i As Integer = 0 To item.Cells.Count - 1
                    Dim cell As LegendCell = item.Cells(i)
                    Dim cellFont As Font = If(cell.Font, Font)
                    Dim size As Size = TextRenderer.MeasureText(cell.Text, cellFont)
                    If widths.Count <= i Then widths.Add(rowHeight)
                    widths(i) = Math.Max(widths(i), size.Width + 10)
                    rowHeight = Math.Max(rowHeight, size.Height + 6)
                Next
            Next
            Dim total As Integer = widths.Sum()
            Dim top As Integer = bounds.Bottom - rowHeight * legend.CustomItems.Count
            For Each item As LegendItem In legend.CustomItems
                Dim left As Integer = bounds.X + Math.Max(0, (bounds.Width - total) \ 2)
                For i As Integer = 0 To item.Cells.Count - 1
                    Dim cell As LegendCell = item.Cells(i)
                    Dim box As New Rectangle(left, top, widths(i), rowHeight)
                    If cell.BackColor <> Color.Empty Then
                        Using brush As New SolidBrush(cell.BackColor)
                            g.FillRectangle(brush, box)
                        End Using
                    End If
                    If cell.CellType = LegendCellType.SeriesSymbol Then
                        Using brush As New SolidBrush(item.Color)
                            g.FillRectangle(brush, box.X + 5, box.Y + 5, box.Width - 10, box.Height - 10)
                        End Using
                    Else
                        TextRenderer.DrawText(g, cell.Text, If(cell.Font, Font), box, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    End If
                    left += widths(i)
                Next
                top += rowHeight
            Next
            Return rowHeight * legend.CustomItems.Count
        End Function

        ''' <summary>Grid, labels, Y title and each series as its ChartType says.</summary>
        Private Sub PaintArea(g As Graphics, area As ChartArea, bounds As Rectangle)
            Dim points = Series.SelectMany(Function(s) s.Points).ToList()
            Dim minX As Double = If(Double.IsNaN(area.AxisX.Minimum), If(points.Count = 0, 0, points.Min(Function(p) p.XValue)), area.AxisX.Minimum)
            Dim maxX As Double = If(Double.IsNaN(area.AxisX.Maximum), If(points.Count = 0, 1, points.Max(Function(p) p.XValue)), area.AxisX.Maximum)
            If maxX <= minX Then maxX = minX + 1
            ' AxisY.Minimum, Maximum and Interval are ignored, unlike the library: Y runs from 0
            ' to NiceMaximum of the largest first Y value, e.g. a peak of 340 gives 500 and labels
            ' 0, 125, 250, 375, 500.
            Dim maxY As Double = NiceMaximum(If(points.Count = 0, 0, points.Max(Function(p) p.YValues(0))))
            Dim labels As String() = Enumerable.Range(0, 5).Select(Function(i) (maxY * i / 4).ToString("0.##")).ToArray()
            Dim labelWidth As Integer = labels.Max(Function(l) TextRenderer.MeasureText(l, Font).Width) + 4
            Dim titleHeight As Integer = If(area.AxisY.Title = "", 0, TextRenderer.MeasureText(area.AxisY.Title, area.AxisY.TitleFont).Height)
            Dim plot As New Rectangle(bounds.X + labelWidth, bounds.Y + titleHeight + Font.Height \ 2, bounds.Width - labelWidth - 8, bounds.Height - titleHeight - Font.Height * 2)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            TextRenderer.DrawText(g, area.AxisY.Title, area.AxisY.TitleFont, New Point(bounds.X, bounds.Y), ForeColor)

            Dim toX = Function(x As Double) CSng(plot.X + (x - minX) / (maxX - minX) * plot.Width)
            Dim toY = Function(y As Double) CSng(plot.Bottom - y / maxY * plot.Height)
            Using gridPen As New Pen(area.AxisY.MajorGrid.LineColor)
                gridPen.DashStyle = If(area.AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Dash, DashStyle.Dash, DashStyle.Solid)
                For i As Integer = 0 To 4
                    Dim y As Single = toY(maxY * i / 4)
                    g.DrawLine(gridPen, plot.X, y, plot.Right, y)
                    TextRenderer.DrawText(g, labels(i), Font, New Rectangle(bounds.X, CInt(y) - Font.Height \ 2, labelWidth - 4, Font.Height), area.AxisY.LabelStyle.ForeColor, TextFormatFlags.Right)
                Next
            End Using
            Using gridPen As New Pen(area.AxisX.MajorGrid.LineColor)
                gridPen.DashStyle = If(area.AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Dash, DashStyle.Dash, DashStyle.Solid)
                Dim interval As Double = If(area.AxisX.Interval > 0, area.AxisX.Interval, (maxX - minX) / 5)
                For x As Double = minX To maxX + interval / 2 Step interval
                    g.DrawLine(gridPen, toX(x), plot.Y, toX(x), plot.Bottom)
                    TextRenderer.DrawText(g, x.ToString("0.##"), Font, New Point(CInt(toX(x)) - 6, plot.Bottom + 2), area.AxisX.LabelStyle.ForeColor)
                Next
            End Using

            For Each s As Series In Series
                Dim line As PointF() = s.Points.Select(Function(p) New PointF(toX(p.XValue), toY(p.YValues(0)))).ToArray()
                If line.Length = 0 Then Continue For
                ' Lines are 2 pixels wide here; the library's default BorderWidth is 1.
                Using pen As New Pen(s.Color, 2), brush As New SolidBrush(s.Color)
                    Select Case s.ChartType
                        Case SeriesChartType.Area
                            Dim shape As New List(Of PointF)(line)
                            shape.Add(New PointF(line.Last().X, plot.Bottom))
                            shape.Add(New PointF(line.First().X, plot.Bottom))
                            g.FillPolygon(brush, shape.ToArray())
                        Case SeriesChartType.Column
                            Dim barWidth As Single = Math.Max(1.0F, CSng(plot.Width / Math.Max(1, s.Points.Count) * 0.8))
                            For Each p As PointF In line
                                g.FillRectangle(brush, p.X - barWidth / 2, p.Y, barWidth, plot.Bottom - p.Y)
                            Next
                        Case SeriesChartType.StepLine
                            Dim steps As New List(Of PointF)
                            For i As Integer = 0 To line.Length - 1
                                If i > 0 Then steps.Add(New PointF(line(i).X, line(i - 1).Y))
                                steps.Add(line(i))
                            Next
                            If steps.Count > 1 Then g.DrawLines(pen, steps.ToArray())
                        Case SeriesChartType.Spline
                            If line.Length > 1 Then g.DrawCurve(pen, line)
                        Case Else
                            If line.Length > 1 Then g.DrawLines(pen, line)
                    End Select
                End Using
            Next
            If area.BorderDashStyle <> ChartDashStyle.NotSet Then g.DrawRectangle(Pens.Gray, plot)
        End Sub

        ''' <summary>The smallest 1, 2 or 5 times a power of ten that is at least value.</summary>
        Private Shared Function NiceMaximum(value As Double) As Double
            If value <= 0 Then Return 1
            Dim power As Double = Math.Pow(10, Math.Floor(Math.Log10(value)))
            For Each factor As Double In {1, 2, 5, 10}
                If factor * power >= value Then Return factor * power
            Next
            Return 10 * power
        End Function
    End Class
End Namespace
