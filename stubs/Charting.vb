' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono build cannot build or
' draw Form1's chart. Only the members the program uses: it draws each enabled series as a line
' against its points' X values, the Y and Y2 axes scaled to their series, titles, grids, tick marks
' and strip lines in the colours set, repaints when the program changes what it draws, and prints
' the chart on each page of Printing.PrintDocument.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        FastPoint = 1
        Line = 3
        FastLine = 6
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Number
        NotSet = 12
    End Enum

    ''' <summary>
    ''' Base of what the chart draws. The properties that the program changes on a drawn chart (shown,
    ''' titles, colours) set through Change, which repaints the charts, as the framework's chart does.
    ''' </summary>
    Public MustInherit Class ChartElement
        Friend Shared Event Changed()

        ''' <summary>
        ''' Every element shares this one event, so a change to any chart element repaints every
        ''' Chart in the program, not only the one that owns it as in the framework; and only the
        ''' properties routed through here repaint at all, so setting BorderWidth, ChartType or an
        ''' Interval does not.
        ''' </summary>
        Protected Shared Sub Change(Of T)(ByRef field As T, ByVal value As T)
            field = value
            RaiseEvent Changed()
        End Sub
    End Class

    Public Class ChartNamedElement
        Inherits ChartElement
        Public Property Name As String = ""
    End Class

    ''' <summary>A list of chart elements, read by index or by name.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Friend Changed As Action = Sub()
                                   End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                ' A name that no element has throws InvalidOperationException from First, where
                ' the framework's indexer throws ArgumentException.
                Return Me.First(Function(x) x.Name = name)
            End Get
        End Property

        ''' <summary>
        ''' Only inserting and clearing repaint; removing or replacing an element does not, unlike
        ''' the framework's collections.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        Public Overloads Function Add(ByVal name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Friend Changed As Action = Sub()
                                   End Sub

        Public Function AddXY(ByVal xValue As Double, ByVal yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function

        ''' <summary>
        ''' Only added points repaint here; clearing or removing points does not, unlike the
        ''' framework's Points.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        ''' <summary>
        ''' ChartType is never read: every series is drawn as a plain line, Point and FastPoint too,
        ''' which the framework draws as markers.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Private _Color As Color = Color.Empty, _Enabled As Boolean = True
        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(value As Color)
                Change(_Color, value)
            End Set
        End Property
        Public Property BorderWidth As Integer = 1
        Public Property YAxisType As AxisType = AxisType.Primary
        Public Property Enabled As Boolean
            Get
                Return _Enabled
            End Get
            Set(value As Boolean)
                Change(_Enabled, value)
            End Set
        End Property
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class LabelStyle
        Inherits ChartElement
        Private _ForeColor As Color = Color.Black
        Public Property ForeColor As Color
            Get
                Return _ForeColor
            End Get
            Set(value As Color)
                Change(_ForeColor, value)
            End Set
        End Property
    End Class

    Public Class Grid
        Inherits ChartElement
        Private _Enabled As Boolean = True, _LineColor As Color = Color.Black
        Public Property Enabled As Boolean
            Get
                Return _Enabled
            End Get
            Set(value As Boolean)
                Change(_Enabled, value)
            End Set
        End Property
        ''' <summary>
        ''' Interval is never read: major grids and tick marks follow the axis label step and minor
        ''' ones a fifth of it, where the framework uses an Interval that is set.
        ''' </summary>
        Public Property Interval As Double = 0
        Public Property LineColor As Color
            Get
                Return _LineColor
            End Get
            Set(value As Color)
                Change(_LineColor, value)
            End Set
        End Property
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LineWidth As Integer = 1
    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    ''' <summary>
    ''' Interval and IntervalOffsetType are never read: each strip line is drawn once, from
    ''' IntervalOffset over StripWidth, where the framework repeats a strip line every Interval when
    ''' Interval is above zero.
    ''' </summary>
    Public Class StripLine
        Public Property Interval As Double = 0
        Public Property IntervalOffset As Double = 0
        Public Property IntervalOffsetType As DateTimeIntervalType = DateTimeIntervalType.Auto
        Public Property StripWidth As Double = 0
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Black
        Public Property Text As String = ""
    End Class

    Public Class Axis
        Inherits ChartElement
        Private _Title As String = "", _TitleForeColor As Color = Color.Black, _LineColor As Color = Color.Black
        Private _Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(value As String)
                Change(_Title, value)
            End Set
        End Property
        Public Property TitleForeColor As Color
            Get
                Return _TitleForeColor
            End Get
            Set(value As Color)
                Change(_TitleForeColor, value)
            End Set
        End Property
        Public Property LineColor As Color
            Get
                Return _LineColor
            End Get
            Set(value As Color)
                Change(_LineColor, value)
            End Set
        End Property
        Public Property LineWidth As Integer = 1
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        ''' <summary>
        ''' Interval and IsMarginVisible are never read; the range and step come from Scale at each
        ''' drawing, and the program cannot fix Minimum and Maximum as it can on the framework's
        ''' Axis.
        ''' </summary>
        Public Property Interval As Double = 0
        Public Property IsMarginVisible As Boolean = True
        Public Property Enabled As AxisEnabled
            Get
                Return _Enabled
            End Get
            Set(value As AxisEnabled)
                Change(_Enabled, value)
            End Set
        End Property
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid With {.Enabled = False}
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property MinorTickMark As New TickMark With {.Enabled = False}
        Public ReadOnly Property StripLines As New List(Of StripLine)

        ' The range and label step of the last drawing.
        Friend Minimum, Maximum, [Step] As Double

        ''' <summary>Sets Minimum, Maximum and Step to round values that hold lo to hi.</summary>
        Friend Sub Scale(ByVal lo As Double, ByVal hi As Double)
            If hi <= lo Then lo -= 1 : hi += 1
            Dim raw As Double = (hi - lo) / 5
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            [Step] = mag * If(raw / mag > 5, 10, If(raw / mag > 2, 5, If(raw / mag > 1, 2, 1)))
            Minimum = Math.Floor(lo / [Step]) * [Step]
            Maximum = Math.Ceiling(hi / [Step]) * [Step]
            If Maximum <= Minimum Then Maximum = Minimum + [Step]
        End Sub
    End Class

    ''' <summary>
    ''' These flags are only stored; the stub has no cursor, zooming or range selection.
    ''' </summary>
    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Private _BackColor As Color = Color.White
        Public Property BackColor As Color
            Get
                Return _BackColor
            End Get
            Set(value As Color)
                Change(_BackColor, value)
            End Set
        End Property
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis With {.Enabled = AxisEnabled.False}
        Public ReadOnly Property CursorX As New Cursor
    End Class

    ''' <summary>Prints the chart on each page of PrintDocument, and previews that document.</summary>
    Public Class PrintingManager
        Private ReadOnly Owner As Chart
        Private _Document As PrintDocument

        Friend Sub New(ByVal chart As Chart)
            Owner = chart
        End Sub

        Public Property PrintDocument As PrintDocument
            Get
                If _Document Is Nothing Then PrintDocument = New PrintDocument
                Return _Document
            End Get
            Set(value As PrintDocument)
                If _Document IsNot Nothing Then RemoveHandler _Document.PrintPage, AddressOf PrintPage
                _Document = value
                If value IsNot Nothing Then AddHandler value.PrintPage, AddressOf PrintPage
            End Set
        End Property

        ''' <summary>
        ''' The chart fills the width between the margins at its screen proportions, at the top. (Mono's
        ''' preview draws a landscape page upright, so the width is kept inside what the page shows.)
        ''' </summary>
        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim m As Rectangle = e.MarginBounds
            Dim w As Integer = CInt(Math.Min(m.Width, e.Graphics.VisibleClipBounds.Width - 2 * m.Left))
            Owner.Draw(e.Graphics, New Rectangle(m.Left, m.Top, w, CInt(w * Owner.Height / Math.Max(1, Owner.Width))))
        End Sub

        Public Sub PrintPreview()
            Using dlg As New PrintPreviewDialog
                dlg.Document = PrintDocument
                dlg.ShowDialog()
            End Using
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        Public ReadOnly Property Legends As New LegendCollection
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Printing As PrintingManager

        Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
            Printing = New PrintingManager(Me)
            AddHandler ChartElement.Changed, AddressOf Invalidate
            ChartAreas.Changed = AddressOf Invalidate
            Series.Changed = Sub()
                                 For Each s As Series In Series
                                     s.Points.Changed = AddressOf Invalidate
                                 Next
                                 Invalidate()
                             End Sub
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            RemoveHandler ChartElement.Changed, AddressOf Invalidate
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Private Shared Function MakePen(ByVal c As Color, ByVal width As Integer, ByVal style As ChartDashStyle) As Pen
            Dim p As New Pen(c, Math.Max(1, width))
            Select Case style
                Case ChartDashStyle.Dash : p.DashStyle = DashStyle.Dash
                Case ChartDashStyle.DashDot : p.DashStyle = DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : p.DashStyle = DashStyle.DashDotDot
                Case ChartDashStyle.Dot : p.DashStyle = DashStyle.Dot
            End Select
            Return p
        End Function

        ''' <summary>Draws the whole chart into bounds.</summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, bounds)
            End Using
            If ChartAreas.Count = 0 Then Exit Sub
            ' Only the first chart area is drawn, and every shown series goes into it whatever its
            ' ChartArea; no legend is drawn, so Legends and Legend.Enabled have no effect, unlike
            ' the framework.
            Dim area As ChartArea = ChartAreas(0)
            Dim shown = Series.Where(Function(s) s.Enabled).ToList()
            Dim y2On As Boolean = area.AxisY2.Enabled = AxisEnabled.True OrElse
                (area.AxisY2.Enabled = AxisEnabled.Auto AndAlso shown.Any(Function(s) s.YAxisType = AxisType.Secondary))
            Dim plot As New Rectangle(bounds.Left + 70, bounds.Top + 15, bounds.Width - If(y2On, 150, 90), bounds.Height - 70)
            If plot.Width < 10 OrElse plot.Height < 10 Then Exit Sub

            ' The ranges: X over the points' X values, each Y axis over its own series and strip lines.
            Dim xs = shown.SelectMany(Function(s) s.Points.Select(Function(p) p.XValue)).ToList()
            If xs.Count = 0 Then area.AxisX.Scale(0, 1) Else area.AxisX.Scale(xs.Min(), xs.Max())
            For Each ax In {area.AxisY, area.AxisY2}
                Dim onAxis = shown.Where(Function(s) (s.YAxisType = AxisType.Secondary) = (ax Is area.AxisY2)).SelectMany(Function(s) s.Points.Select(Function(p) p.YValues(0))).ToList()
                For Each sl In ax.StripLines
                    onAxis.Add(sl.IntervalOffset) : onAxis.Add(sl.IntervalOffset + sl.StripWidth)
                Next
                If onAxis.Count = 0 Then ax.Scale(0, 1) Else ax.Scale(onAxis.Min(), onAxis.Max())
            Next
            Dim px = Function(x As Double) CSng(plot.Left + (x - area.AxisX.Minimum) * plot.Width / (area.AxisX.Maximum - area.AxisX.Minimum))
            Dim py = Function(ax As Axis, y As Double) CSng(plot.Bottom - (y - ax.Minimum) * plot.Height / (ax.Maximum - ax.Minimum))

            Using b As New SolidBrush(area.BackColor)
                g.FillRectangle(b, plot)
            End Using

            ' Strip lines of the Y axes.
            For Each ax In {area.AxisY, area.AxisY2}
                For Each sl In ax.StripLines
                    Dim top As Single = py(ax, sl.IntervalOffset + sl.StripWidth), bottom As Single = py(ax, sl.IntervalOffset)
                    Using b As New SolidBrush(sl.BackColor)
                        g.FillRectangle(b, plot.Left, top, plot.Width, Math.Max(1, bottom - top))
                    End Using
                    TextRenderer.DrawText(g, sl.Text, Font, New Point(plot.Left + 4, CInt(top)), sl.ForeColor)
                Next
            Next

            ' Grids, tick marks and labels: vertical lines for X, horizontal for Y and Y2.
            Dim axes As New List(Of Axis) From {area.AxisX, area.AxisY}
            If y2On Then axes.Add(area.AxisY2)
            For Each ax In axes
                Dim isX As Boolean = ax Is area.AxisX, isY2 As Boolean = ax Is area.AxisY2
                Dim pos = Function(v As Double) If(isX, px(v), py(ax, v))
                For Each grid In {ax.MinorGrid, ax.MajorGrid}
                    If Not grid.Enabled Then Continue For
                    Dim stepSize As Double = If(grid Is ax.MajorGrid, ax.Step, ax.Step / 5)
                    Using p = MakePen(grid.LineColor, grid.LineWidth, grid.LineDashStyle)
                        For v As Double = ax.Minimum To ax.Maximum + stepSize / 2 Step stepSize
                            If isX Then g.DrawLine(p, pos(v), plot.Top, pos(v), plot.Bottom) Else g.DrawLine(p, plot.Left, pos(v), plot.Right, pos(v))
                        Next
                    End Using
                Next
                For Each tick In {ax.MinorTickMark, ax.MajorTickMark}
                    If Not tick.Enabled Then Continue For
                    Dim stepSize As Double = If(tick Is ax.MajorTickMark, ax.Step, ax.Step / 5)
                    Dim len As Integer = If(tick Is ax.MajorTickMark, 6, 3)
                    Using p = MakePen(tick.LineColor, tick.LineWidth, tick.LineDashStyle)
                        For v As Double = ax.Minimum To ax.Maximum + stepSize / 2 Step stepSize
                            If isX Then
                                g.DrawLine(p, pos(v), plot.Bottom, pos(v), plot.Bottom + len)
                            ElseIf isY2 Then
                                g.DrawLine(p, plot.Right, pos(v), plot.Right + len, pos(v))
                            Else
                                g.DrawLine(p, plot.Left - len, pos(v), plot.Left, pos(v))
                            End If
                        Next
                    End Using
                Next
                For v As Double = ax.Minimum To ax.Maximum + ax.Step / 2 Step ax.Step
                    Dim label As String = Math.Round(v, 6).ToString()
                    If isX Then
                        TextRenderer.DrawText(g, label, Font, New Rectangle(CInt(pos(v)) - 40, plot.Bottom + 7, 80, 18), ax.LabelStyle.ForeColor, TextFormatFlags.HorizontalCenter)
                    ElseIf isY2 Then
                        TextRenderer.DrawText(g, label, Font, New Rectangle(plot.Right + 8, CInt(pos(v)) - 9, 50, 18), ax.LabelStyle.ForeColor, TextFormatFlags.Left)
                    Else
                        TextRenderer.DrawText(g, label, Font, New Rectangle(plot.Left - 58, CInt(pos(v)) - 9, 50, 18), ax.LabelStyle.ForeColor, TextFormatFlags.Right)
                    End If
                Next
                Using p = MakePen(ax.LineColor, ax.LineWidth, ax.LineDashStyle)
                    If isX Then
                        g.DrawLine(p, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                    Else
                        Dim x As Integer = If(isY2, plot.Right, plot.Left)
                        g.DrawLine(p, x, plot.Top, x, plot.Bottom)
                    End If
                End Using
            Next

            ' Titles: X under its labels, Y and Y2 turned along their axes.
            TextRenderer.DrawText(g, area.AxisX.Title, Font, New Rectangle(plot.Left, plot.Bottom + 28, plot.Width, 20), area.AxisX.TitleForeColor, TextFormatFlags.HorizontalCenter)
            For Each ax In axes.Skip(1)
                Dim state = g.Save()
                g.TranslateTransform(If(ax Is area.AxisY2, plot.Right + 58, bounds.Left + 2), plot.Bottom)
                g.RotateTransform(-90)
                Using b As New SolidBrush(ax.TitleForeColor)
                    g.DrawString(ax.Title, Font, b, New RectangleF(0, 0, plot.Height, 20), New StringFormat With {.Alignment = StringAlignment.Center})
                End Using
                g.Restore(state)
            Next

            ' The series, each against its axis.
            Dim clip = g.Save()
            g.SetClip(plot)
            g.SmoothingMode = SmoothingMode.AntiAlias
            For Each s In shown
                If s.Points.Count < 2 Then Continue For
                Dim ax As Axis = If(s.YAxisType = AxisType.Secondary, area.AxisY2, area.AxisY)
                Dim pts = s.Points.Select(Function(p) New PointF(px(p.XValue), py(ax, p.YValues(0)))).ToArray()
                ' A series with no colour set takes the control's ForeColor, where the framework
                ' gives it the next palette colour.
                Using p As New Pen(If(s.Color.IsEmpty, ForeColor, s.Color), s.BorderWidth)
                    g.DrawLines(p, pts)
                End Using
            Next
            g.Restore(clip)
        End Sub
    End Class
End Namespace
