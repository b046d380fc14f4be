' Stand-in for System.Windows.Forms.DataVisualization.Charting (the framework's Chart control), compiled into
' the program where the OS is not Windows. Mono's Chart throws NotImplementedException in BeginInit,
' ChartAreas.Add, Series.Add, FindByName and SaveImage. This holds only the types and members the program
' calls: a plain control that keeps its chart areas, series and points, draws each series of its first chart
' area as lines (Point type: dots) inside the axis ranges with the axes and their labels, and writes that same
' drawing for SaveImage.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        NotSet
        Dot
    End Enum

    Public Enum GradientStyle
        None
        HorizontalCenter
    End Enum

    Public Enum IntervalAutoMode
        FixedCount
    End Enum

    ' Auto: the interval counts in the axis' own units (days for a date axis).
    Public Enum DateTimeIntervalType
        Auto
        Seconds
        Minutes
        Hours
        Days
    End Enum

    Public Enum SeriesChartType
        Line
        Point
    End Enum

    ' Time: the X values are OLE Automation dates.
    Public Enum ChartValueType
        Auto
        Time
    End Enum

    Public Enum ChartImageFormat
        Jpeg
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        ''' <summary>
        ''' Titles are only kept: PaintChart never draws them, unlike the framework's Chart, which
        ''' shows each title on the chart.
        ''' </summary>
        Public ReadOnly Property Titles As New Collection(Of Title)
        Public Property BorderlineDashStyle As ChartDashStyle

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        ' Nothing is held back while the designer sets the chart up: every change is drawn at the next paint.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ChartImageFormat)
            ' Jpeg is the only format the program asks for.
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                Using g As Graphics = Graphics.FromImage(bmp)
                    PaintChart(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
                End Using
                ' The format argument is ignored and the file is always written as JPEG, while the
                ' framework's SaveImage writes the format it is given.
                bmp.Save(imageFileName, ImageFormat.Jpeg)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            PaintChart(e.Graphics, ClientRectangle)
        End Sub

        Private Sub PaintChart(ByVal g As Graphics, ByVal bounds As Rectangle)
            g.Clear(BackColor)
            If BorderlineDashStyle = ChartDashStyle.Dot Then
                Using borderPen As New Pen(Color.Gray) With {.DashStyle = DashStyle.Dot}
                    g.DrawRectangle(borderPen, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
                End Using
            End If
            If ChartAreas.Count = 0 Then Return
            Dim area As ChartArea = ChartAreas(0)

            ' The series drawn are those of this area (or of no named area); their points give the ranges that
            ' the axes leave open (NaN).
            Dim shown As New List(Of Series)
            For Each s In Series
                If s.ChartArea = "" OrElse s.ChartArea = area.Name Then shown.Add(s)
            Next
            Dim xMin As Double = area.AxisX.Minimum, xMax As Double = area.AxisX.Maximum
            Dim yMin As Double = area.AxisY.Minimum, yMax As Double = area.AxisY.Maximum
            Dim dataXMin = Double.MaxValue, dataXMax = Double.MinValue, dataYMin = Double.MaxValue, dataYMax = Double.MinValue
            Dim isDate As Boolean = area.AxisX.IntervalType <> DateTimeIntervalType.Auto
            For Each s In shown
                If s.XValueType = ChartValueType.Time Then isDate = True
                For i = 0 To s.Points.XValues.Count - 1
                    dataXMin = Math.Min(dataXMin, s.Points.XValues(i)) : dataXMax = Math.Max(dataXMax, s.Points.XValues(i))
                    dataYMin = Math.Min(dataYMin, s.Points.YValues(i)) : dataYMax = Math.Max(dataYMax, s.Points.YValues(i))
                Next
            Next
            If dataXMin > dataXMax Then dataXMin = 0 : dataXMax = 1 : dataYMin = 0 : dataYMax = 1
            If Double.IsNaN(xMin) Then xMin = dataXMin
            If Double.IsNaN(xMax) Then xMax = dataXMax
            If Double.IsNaN(yMin) Then yMin = dataYMin
            If Double.IsNaN(yMax) Then yMax = dataYMax
            If xMax <= xMin Then xMax = xMin + 1
            If yMax <= yMin Then yMax = yMin + 1

            Dim xLabels = AxisLabels(area.AxisX, xMin, xMax, isDate)
            Dim yLabels = AxisLabels(area.AxisY, yMin, yMax, False)
            Dim fontHeight As Integer = CInt(Math.Ceiling(Font.GetHeight(g)))
            Dim yLabelWidth As Single = 0, xLabelWidth As Single = 0
            For Each l In yLabels
                yLabelWidth = Math.Max(yLabelWidth, g.MeasureString(l.Value, Font).Width)
            Next
            For Each l In xLabels
                xLabelWidth = Math.Max(xLabelWidth, g.MeasureString(l.Value, Font).Width)
            Next
            Dim plot As New Rectangle(bounds.X + CInt(yLabelWidth) + 10, bounds.Y + fontHeight \ 2 + 6,
                                      bounds.Width - CInt(yLabelWidth) - 10 - CInt(xLabelWidth / 2) - 6, bounds.Height - 2 * fontHeight - 14)
            If plot.Width < 2 OrElse plot.Height < 2 Then Return
            Dim toX = Function(x As Double) CSng(plot.Left + (x - xMin) / (xMax - xMin) * plot.Width)
            Dim toY = Function(y As Double) CSng(plot.Bottom - (y - yMin) / (yMax - yMin) * plot.Height)

            If Not area.BackColor.IsEmpty Then
                Using b As New SolidBrush(area.BackColor)
                    g.FillRectangle(b, plot)
                End Using
            End If
            Using gridX As New Pen(Color.Gray) With {.DashStyle = PenStyle(area.AxisX.MajorGrid.LineDashStyle)},
                  gridY As New Pen(Color.Gray) With {.DashStyle = PenStyle(area.AxisY.MajorGrid.LineDashStyle)},
                  tickX As New Pen(Color.Black) With {.DashStyle = PenStyle(area.AxisX.MajorTickMark.LineDashStyle)}
                For Each l In xLabels
                    Dim px = toX(l.Key)
                    g.DrawLine(gridX, px, plot.Top, px, plot.Bottom)
                    g.DrawLine(tickX, px, plot.Bottom, px, plot.Bottom + 4)
                    Dim w = g.MeasureString(l.Value, Font).Width
                    g.DrawString(l.Value, Font, Brushes.Black, px - w / 2, plot.Bottom + 6)
                Next
                For Each l In yLabels
                    Dim py = toY(l.Key)
                    g.DrawLine(gridY, plot.Left, py, plot.Right, py)
                    g.DrawLine(Pens.Black, plot.Left - 4, py, plot.Left, py)
                    Dim w = g.MeasureString(l.Value, Font).Width
                    g.DrawString(l.Value, Font, Brushes.Black, plot.Left - 6 - w, py - fontHeight / 2)
                Next
            End Using
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)

            g.SetClip(plot)
            For Each s In shown
                ' A series with an empty Color is drawn black here, whereas the framework's Chart
                ' gives each such series the next color of its palette.
                Dim c As Color = If(s.Color.IsEmpty, Color.Black, s.Color)
                Dim xs = s.Points.XValues, ys = s.Points.YValues
                If s.ChartType = SeriesChartType.Point Then
                    Using b As New SolidBrush(c)
                        For i = 0 To xs.Count - 1
                            If xs(i) >= xMin AndAlso xs(i) <= xMax Then g.FillEllipse(b, toX(xs(i)) - 2.5F, toY(ys(i)) - 2.5F, 5, 5)
                        Next
                    End Using
                Else
                    Using p As New Pen(c, s.BorderWidth)
                        For i = 1 To xs.Count - 1
                            ' Each segment is cut at the ends of the X range, so that points far outside it
                            ' do not become huge pixel coordinates.
                            Dim ax = xs(i - 1), ay = ys(i - 1), bx = xs(i), by = ys(i)
                            If ax > bx Then
                                ax = xs(i) : ay = ys(i) : bx = xs(i - 1) : by = ys(i - 1)
                            End If
                            If bx < xMin OrElse ax > xMax Then Continue For
                            If ax < xMin Then ay += (by - ay) * (xMin - ax) / (bx - ax) : ax = xMin
                            If bx > xMax Then by = ay + (by - ay) * (xMax - ax) / (bx - ax) : bx = xMax
                            g.DrawLine(p, toX(ax), toY(ay), toX(bx), toY(by))
                        Next
                    End Using
                End If
            Next
            g.ResetClip()
        End Sub

        ' The label positions from min to max, one per Interval (counted in IntervalType units), with their texts in
        ' LabelStyle.Format; without an Interval the range is cut into five.
        Private Function AxisLabels(ByVal axis As Axis, ByVal min As Double, ByVal max As Double, ByVal isDate As Boolean) As List(Of KeyValuePair(Of Double, String))
            Dim stepSize As Double = axis.Interval
            Select Case axis.IntervalType
                Case DateTimeIntervalType.Seconds : stepSize /= 86400
                Case DateTimeIntervalType.Minutes : stepSize /= 1440
                Case DateTimeIntervalType.Hours : stepSize /= 24
            End Select
            If Not stepSize > 0 Then stepSize = (max - min) / 5
            Dim format As String = axis.LabelStyle.Format
            Dim labels As New List(Of KeyValuePair(Of Double, String))
            For k = 0 To CInt(Math.Floor((max - min) / stepSize + 0.000001))
                Dim v As Double = min + k * stepSize
                Dim text As String = If(isDate, DateTime.FromOADate(v).ToString(If(format = "", "T", format)), v.ToString(If(format = "", "0.##", format)))
                labels.Add(New KeyValuePair(Of Double, String)(v, text))
            Next
            Return labels
        End Function

        Private Shared Function PenStyle(ByVal style As ChartDashStyle) As DashStyle
            ' NotSet is drawn as a solid line here, whereas in the framework's Chart a grid or
            ' tick mark whose LineDashStyle is NotSet is not drawn at all.
            Return If(style = ChartDashStyle.Dot, DashStyle.Dot, DashStyle.Solid)
        End Function
    End Class

    Public Class ChartAreaCollection
        Inherits Collection(Of ChartArea)
        Private ReadOnly owner As Chart

        Friend Sub New(ByVal chart As Chart)
            owner = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ChartArea
            Get
                For Each area In Me
                    If area.Name = name Then Return area
                Next
                Throw New ArgumentException("No chart area named '" & name & "'.")
            End Get
        End Property

        ''' <summary>
        ''' Unlike SeriesCollection, this does not refuse a second chart area with a name already
        ''' held, while the framework's Chart throws ArgumentException for a duplicate name.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ChartArea)
            MyBase.InsertItem(index, item)
            item.owner = owner
            owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each area In Me
                area.owner = Nothing
            Next
            MyBase.ClearItems()
            owner.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly owner As Chart

        Friend Sub New(ByVal chart As Chart)
            owner = chart
        End Sub

        Public Function FindByName(ByVal name As String) As Series
            For Each s In Me
                If s.Name = name Then Return s
            Next
            Return Nothing
        End Function

        ' Series are found by name, so a name may be held once.
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            If FindByName(item.Name) IsNot Nothing Then Throw New ArgumentException("A series named '" & item.Name & "' is already in the chart.")
            MyBase.InsertItem(index, item)
            item.owner = owner
            owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).owner = Nothing
            MyBase.RemoveItem(index)
            owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each s In Me
                s.owner = Nothing
            Next
            MyBase.ClearItems()
            owner.Invalidate()
        End Sub
    End Class

    Public Class ChartArea
        Friend owner As Chart
        Private _backColor As Color
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        ''' <summary>
        ''' PaintChart never reads this and fills the plot with BackColor alone, unlike the
        ''' framework's Chart, which paints the chosen gradient.
        ''' </summary>
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderWidth As Integer = 1

        Public Sub New()
            AxisX = New Axis(Me)
            AxisY = New Axis(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If owner IsNot Nothing Then owner.Invalidate()
        End Sub
    End Class

    ' Minimum and Maximum NaN: taken from the data. Interval 0: the range cut into five.
    Public Class Axis
        Private ReadOnly area As ChartArea
        Private _minimum As Double = Double.NaN
        Private _maximum As Double = Double.NaN
        Private _interval As Double
        Private _intervalType As DateTimeIntervalType
        Public Property IntervalAutoMode As IntervalAutoMode
        ''' <summary>
        ''' PaintChart never reads this, unlike the framework's Chart, where True widens the
        ''' automatic axis range by a margin around the data.
        ''' </summary>
        Public Property IsMarginVisible As Boolean
        Public ReadOnly Property LabelStyle As LabelStyle
        Public ReadOnly Property MajorGrid As Grid
        Public ReadOnly Property MinorGrid As Grid
        Public ReadOnly Property MajorTickMark As Grid

        Friend Sub New(ByVal owner As ChartArea)
            area = owner
            LabelStyle = New LabelStyle(Me)
            MajorGrid = New Grid(Me)
            MinorGrid = New Grid(Me)
            MajorTickMark = New Grid(Me)
        End Sub

        Public Property Minimum As Double
            Get
                Return _minimum
            End Get
            Set(ByVal value As Double)
                _minimum = value
                Changed()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return _maximum
            End Get
            Set(ByVal value As Double)
                _maximum = value
                Changed()
            End Set
        End Property

        Public Property Interval As Double
            Get
                Return _interval
            End Get
            Set(ByVal value As Double)
                _interval = value
                Changed()
            End Set
        End Property

        Public Property IntervalType As DateTimeIntervalType
            Get
                Return _intervalType
            End Get
            Set(ByVal value As DateTimeIntervalType)
                _intervalType = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            area.Changed()
        End Sub
    End Class

    Public Class LabelStyle
        Private ReadOnly axis As Axis
        Private _format As String = ""

        Friend Sub New(ByVal owner As Axis)
            axis = owner
        End Sub

        Public Property Format As String
            Get
                Return _format
            End Get
            Set(ByVal value As String)
                _format = If(value, "")
                axis.Changed()
            End Set
        End Property
    End Class

    Public Class Grid
        Private ReadOnly axis As Axis
        Private _lineDashStyle As ChartDashStyle

        Friend Sub New(ByVal owner As Axis)
            axis = owner
        End Sub

        Public Property LineDashStyle As ChartDashStyle
            Get
                Return _lineDashStyle
            End Get
            Set(ByVal value As ChartDashStyle)
                _lineDashStyle = value
                axis.Changed()
            End Set
        End Property
    End Class

    Public Class Title
        Public Property Text As String

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class Series
        Friend owner As Chart
        Private _chartArea As String = ""
        ''' <summary>
        ''' With no value set, this is Line, the enum's first member, whereas a new Series in the
        ''' framework's Chart defaults to Column.
        ''' </summary>
        Private _chartType As SeriesChartType
        Private _borderWidth As Integer = 1
        Private _color As Color
        Private _xValueType As ChartValueType
        Public Property Name As String = ""
        ''' <summary>
        ''' PaintChart never reads this, so no value labels appear, whereas the framework's Chart
        ''' writes each point's value beside it when this is True.
        ''' </summary>
        Public Property IsValueShownAsLabel As Boolean
        Public Property IsVisibleInLegend As Boolean = True
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property ChartArea As String
            Get
                Return _chartArea
            End Get
            Set(ByVal value As String)
                _chartArea = value
                Changed()
            End Set
        End Property

        Public Property ChartType As SeriesChartType
            Get
                Return _chartType
            End Get
            Set(ByVal value As SeriesChartType)
                _chartType = value
                Changed()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(ByVal value As Integer)
                _borderWidth = value
                Changed()
            End Set
        End Property

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                _color = value
                Changed()
            End Set
        End Property

        Public Property XValueType As ChartValueType
            Get
                Return _xValueType
            End Get
            Set(ByVal value As ChartValueType)
                _xValueType = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If owner IsNot Nothing Then owner.Invalidate()
        End Sub
    End Class

    Public Class DataPointCollection
        Private ReadOnly series As Series
        Friend ReadOnly XValues As New List(Of Double)
        Friend ReadOnly YValues As New List(Of Double)

        Friend Sub New(ByVal owner As Series)
            series = owner
        End Sub

        Public Sub AddXY(ByVal xValue As Double, ByVal yValue As Double)
            XValues.Add(xValue)
            YValues.Add(yValue)
            series.Changed()
        End Sub

        Public Sub Clear()
            XValues.Clear()
            YValues.Clear()
            series.Changed()
        End Sub
    End Class

End Namespace
