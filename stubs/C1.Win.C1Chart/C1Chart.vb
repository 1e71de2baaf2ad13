' Stand-in for the ComponentOne C1Chart control, which no package registry here serves: a plain
' chart with only the members the program calls or its designers set. It draws each series of the
' first chart group as a line scaled to the plot area, the X axis value labels and moving-average
' trend lines; the designer's PropBag is kept as text.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Chart

    Public Enum FormatEnum
        NumericGeneral
    End Enum
    Public Enum LinePatternEnum
        Solid
    End Enum
    Public Enum TickMarksEnum
        None
    End Enum
    Public Enum AnnotationMethodEnum
        Values
        ValueLabels
    End Enum
    Public Enum SeriesDisplayEnum
        Show
        ExcludeHoles
    End Enum
    Public Enum TrendLineTypeEnum
        Polynom
        MovingAverage
    End Enum

    Public Class C1Chart
        Inherits Control
        Implements ISupportInitialize

        Public Event Load As EventHandler
        Private myRepaint As Boolean = True
        Public DataSource As Object
        Public PropBag As String
        Public ReadOnly ChartArea As New ChartArea
        ''' <summary>
        ''' This collection holds one group, so ChartGroups(1) throws here, whereas C1Chart always
        ''' has two chart groups.
        ''' </summary>
        Public ReadOnly ChartGroups As New ChartGroupsCollection

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
            BackColor = Color.White
        End Sub

        Public Property Repaint() As Boolean
            Get
                Return myRepaint
            End Get
            Set(ByVal value As Boolean)
                myRepaint = value
                If value Then Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RaiseEvent Load(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not myRepaint Then Return
            Dim plot As New Rectangle(50, 10, Math.Max(1, Width - 60), Math.Max(1, Height - 40))
            Dim data As ChartData = ChartGroups(0).ChartData
            Dim xs As New List(Of Double), ys As New List(Of Double)
            For Each s As ChartDataSeries In data.SeriesList.All
                xs.AddRange(s.X.Values) : ys.AddRange(s.Y.Values)
            Next
            If ChartArea.PlotArea.Boxed Then e.Graphics.DrawRectangle(Pens.Black, plot)
            If xs.Count = 0 OrElse ys.Count = 0 Then Return
            Dim x0 As Double = Min(xs), x1 As Double = Max(xs), y0 As Double = Min(ys), y1 As Double = Max(ys)
            If x1 = x0 Then x1 = x0 + 1
            If y1 = y0 Then y1 = y0 + 1
            ' Each paint overwrites the X axis Min with the data minimum, and AutoMin, AutoMax and
            ' Origin are never read here. C1Chart keeps a Min that has been set while AutoMin is
            ' off.
            ChartArea.AxisX.Min = x0
            Dim toPoint = Function(x As Double, y As Double) New PointF(CSng(plot.Left + (x - x0) / (x1 - x0) * plot.Width), CSng(plot.Bottom - (y - y0) / (y1 - y0) * plot.Height))
            Using f As New Font("Verdana", 7)
                e.Graphics.DrawString(y1.ToString(ChartArea.AxisY.AnnoFormatString), f, Brushes.Black, 0, plot.Top)
                e.Graphics.DrawString(y0.ToString(ChartArea.AxisY.AnnoFormatString), f, Brushes.Black, 0, plot.Bottom - 10)
                If ChartArea.AxisX.Visible Then
                    For Each label As ValueLabel In ChartArea.AxisX.ValueLabels.All
                        e.Graphics.DrawString(label.Text, f, Brushes.Black, toPoint(label.NumericValue, y0).X, plot.Bottom + 4)
                    Next
                End If
            End Using
            For Each s As ChartDataSeries In data.SeriesList.All
                DrawLine(e.Graphics, s.LineStyle, s.X.Values, s.Y.Values, toPoint)
            Next
            For Each t As TrendLine In data.TrendsList.All
                ' Only moving averages are drawn here, whereas C1Chart also fits and draws the
                ' other trend types, such as Polynom.
                If t.TrendLineType <> TrendLineTypeEnum.MovingAverage OrElse t.Period < 1 Then Continue For
                Dim s As ChartDataSeries = data.SeriesList(t.SeriesIndex)
                Dim ax As New List(Of Double), ay As New List(Of Double)
                For i As Integer = t.Period - 1 To Math.Min(s.X.Values.Count, s.Y.Values.Count) - 1
                    Dim sum As Double = 0
                    For j As Integer = i - t.Period + 1 To i
                        sum += s.Y.Values(j)
                    Next
                    ax.Add(s.X.Values(i)) : ay.Add(sum / t.Period)
                Next
                DrawLine(e.Graphics, t.LineStyle, ax, ay, toPoint)
            Next
        End Sub

        Private Shared Sub DrawLine(ByVal g As Graphics, ByVal style As LineStyle, ByVal xs As List(Of Double), ByVal ys As List(Of Double), ByVal toPoint As Func(Of Double, Double, PointF))
            Dim points As New List(Of PointF)
            For i As Integer = 0 To Math.Min(xs.Count, ys.Count) - 1
                points.Add(toPoint(xs(i), ys(i)))
            Next
            If points.Count < 2 Then Return
            Using p As New Pen(style.Color, Math.Max(1, style.Thickness))
                g.DrawLines(p, points.ToArray)
            End Using
        End Sub

        Private Shared Function Min(ByVal values As List(Of Double)) As Double
            Min = Double.MaxValue
            For Each v As Double In values
                Min = Math.Min(Min, v)
            Next
        End Function
        Private Shared Function Max(ByVal values As List(Of Double)) As Double
            Max = Double.MinValue
            For Each v As Double In values
                Max = Math.Max(Max, v)
            Next
        End Function
    End Class

    Public Class ChartArea
        Public ReadOnly AxisX As New Axis
        Public ReadOnly AxisY As New Axis
        Public ReadOnly PlotArea As New PlotArea
    End Class

    Public Class PlotArea
        Public Boxed As Boolean
    End Class

    Public Class Axis
        Public Thickness As Integer = 1
        Public AnnoFormat As FormatEnum
        Public AnnoFormatString As String = ""
        ''' <summary>
        ''' OnPaint keeps the grid styles but never draws them, whereas C1Chart draws major and
        ''' minor grid lines when their Visible is set.
        ''' </summary>
        Public ReadOnly GridMajor As New ChartGridStyle
        Public ReadOnly GridMinor As New ChartGridStyle
        Public TickMinor As TickMarksEnum
        Public AnnoMethod As AnnotationMethodEnum
        Public ReadOnly ValueLabels As New ValueLabelsCollection
        Public Origin As Double
        Public Min As Double
        Public AutoMax As Boolean = True
        Public AutoMin As Boolean = True
        Public Visible As Boolean = True
    End Class

    Public Class ChartGridStyle
        Public Color As Color = Color.Gray
        Public Pattern As LinePatternEnum
        Public Visible As Boolean
    End Class

    Public Class ValueLabel
        Public NumericValue As Double
        Public Text As String = ""
    End Class

    Public Class ValueLabelsCollection
        Friend ReadOnly All As New List(Of ValueLabel)
        Public Sub Clear()
            All.Clear()
        End Sub
        Public Function AddNewLabel() As ValueLabel
            AddNewLabel = New ValueLabel
            All.Add(AddNewLabel)
        End Function
    End Class

    ''' <summary>
    ''' The designers' PropBag defines one group holding one series, so one of each exists from the
    ''' start.
    ''' </summary>
    Public Class ChartGroupsCollection
        Private ReadOnly myGroups As New List(Of ChartGroup)(New ChartGroup() {New ChartGroup})
        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartGroup
            Get
                Return myGroups(index)
            End Get
        End Property
    End Class

    Public Class ChartGroup
        Public ReadOnly ChartData As New ChartData
    End Class

    Public Class ChartData
        Public ReadOnly SeriesList As New ChartDataSeriesCollection
        Public ReadOnly TrendsList As New TrendsCollection
    End Class

    Public Class ChartDataSeriesCollection
        Friend ReadOnly All As New List(Of ChartDataSeries)(New ChartDataSeries() {New ChartDataSeries})
        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartDataSeries
            Get
                Return All(index)
            End Get
        End Property
    End Class

    Public Class ChartDataSeries
        Public ReadOnly X As New ChartDataArray
        Public ReadOnly Y As New ChartDataArray
        Public ReadOnly LineStyle As New LineStyle
        Public Display As SeriesDisplayEnum
    End Class

    Public Class ChartDataArray
        Friend ReadOnly Values As New List(Of Double)
        Public Sub Clear()
            Values.Clear()
        End Sub
        ''' <summary>
        ''' Only reserves room: the points come with Add.
        ''' </summary>
        Public Property Length() As Integer
            Get
                Return Values.Count
            End Get
            Set(ByVal value As Integer)
                Values.Capacity = Math.Max(value, Values.Count)
            End Set
        End Property
        Public Sub Add(ByVal value As Object)
            Values.Add(Convert.ToDouble(value))
        End Sub
    End Class

    Public Class LineStyle
        Public Color As Color = Color.Blue
        Public Thickness As Integer = 1
    End Class

    Public Class TrendLine
        Public SeriesIndex As Integer
        Public ReadOnly LineStyle As New LineStyle
        Public Period As Integer = 2
        Public TrendLineType As TrendLineTypeEnum
    End Class

    Public Class TrendsCollection
        Friend ReadOnly All As New List(Of TrendLine)
        Public ReadOnly Property Count() As Integer
            Get
                Return All.Count
            End Get
        End Property
        Public Sub Clear()
            All.Clear()
        End Sub
        Public Sub Add(ByVal trend As TrendLine)
            All.Add(trend)
        End Sub
    End Class

End Namespace
