Imports System.ComponentModel
Imports System.Drawing.Design
Imports C1.Win.C1Chart
Imports System.Threading
Imports FXClientControls.garletra.chart

''' <summary>
''' Holds the selected pair, resolution and moving-average size in fields. Every selection goes
''' through ChangeCCY, ChangeResolution or ChangeAverage, which restyle the buttons and re-arm
''' myTimer with a zero due time. The timer fires on a thread-pool thread, TimerProc posts
''' RefreshChart to the UI thread, RefreshChart fetches quotes from the web service and FillCCYChart
''' redraws series 0. Load must run before StartChart, because Load creates both the timer and the
''' service proxy that the selection and refresh methods use.
''' </summary>
Public Class CCYChart

    'private members
    Private myChartService As garletra.chart.ChartService
    Private myChartData As ChartData
    Private myStartValue As Double
    Private myChartScale As String = ""
    ''' <summary>
    ''' Set on each FillCCYChart to the first series of the first chart group; the trend line built
    ''' in ChangeAverage points at this same series by index 0.
    ''' </summary>
    Private myChartSeries As ChartDataSeries = Nothing
    ''' <summary>
    ''' Current resolution. It is sent to the service with the pair and read by GetXLabel and
    ''' GetNextLabelDT to pick label format and spacing. It is Hour by default, so StartChart begins
    ''' with a 15-second refresh.
    ''' </summary>
    Private myChartRes As ChartQuoteResolution = ChartQuoteResolution.Hour
    ''' <summary>
    ''' Current pair passed to GetChartQuotes; EURUSD until another pair is chosen.
    ''' </summary>
    Private myChartCCY As ChartQuoteCCY = ChartQuoteCCY.EURUSD
    ''' <summary>
    ''' Current average size; SecsNone by default, so the ChangeAverage call in StartChart clears
    ''' any trend line.
    ''' </summary>
    Private myChartAverage As MovingAverageSize = MovingAverageSize.SecsNone
    ''' <summary>
    ''' Created disabled in Load and armed only by ChangeResolution; its period decides how often
    ''' the chart is fetched again.
    ''' </summary>
    Private myTimer As Threading.Timer
    ''' <summary>
    ''' Button colours for the unselected and selected states. ChangeCCY and ChangeResolution apply
    ''' them only when a selection is made, so changing one does not repaint the buttons until the
    ''' next selection.
    ''' </summary>
    Private myCCYBackDefaultColor As Color = Color.FromArgb(0, 52, 52)
    Private myCCYBackSelectedColor As Color = Color.FromArgb(204, 214, 214)
    Private myCCYForeDefaultColor As Color = Color.Black
    Private myCCYForeSelectedColor As Color = Color.Black
    Private myPeriodBackDefaultColor As Color = Color.FromArgb(169, 169, 169)
    Private myPeriodBackSelectedColor As Color = Color.FromArgb(0, 52, 52)
    Private myPeriodForeDefaultColor As Color = Color.Black
    Private myPeriodForeSelectedColor As Color = Color.Black
    Private myAverageBackDefaultColor As Color = Color.FromArgb(74, 148, 148)
    Private myAverageBackSelectedColor As Color = Color.FromArgb(219, 234, 234)
    Private myAverageForeDefaultColor As Color = Color.Black
    Private myAverageForeSelectedColor As Color = Color.Black
    ''' <summary>
    ''' Colour of the quote line, applied on every FillCCYChart.
    ''' </summary>
    Private myLineColor As Color = Color.Red
    ''' <summary>
    ''' Colour of the moving-average line, applied only when ChangeAverage builds a new trend line.
    ''' </summary>
    Private myAvgLineColor As Color = Color.Blue

    ''' <summary>
    ''' Moving-average choices; SecsNone (0) means no trend line at all.
    ''' </summary>
    Public Enum MovingAverageSize
        SecsNone = 0
        Secs10 = 10
        Secs30 = 30
        Secs60 = 60
        Secs120 = 120
    End Enum

    ''' <summary>
    ''' Exposes the inner C1Chart so the host can restyle it. FillCCYChart still overwrites the axis
    ''' formats, series line style and value labels on each refresh.
    ''' </summary>
    Public ReadOnly Property Chart() As C1Chart
        Get
            Chart = myChart
        End Get
    End Property

    'the CCY panel
    Public Property CCYPanel() As PanelFX
        Get
            CCYPanel = panelFXCCY
        End Get
        Set(ByVal Value As PanelFX)
            ' Replaces only the field reference. The panel built in InitializeComponent stays in
            ' Controls, and later CCYPanel_BackColor and CCYFrameBorderColor calls act on the new
            ' object.
            panelFXCCY = Value
        End Set
    End Property
    Public Property CCYPanel_BackColor() As Color
        Get
            CCYPanel_BackColor = panelFXCCY.BackColor
        End Get
        Set(ByVal Value As Color)
            panelFXCCY.BackColor = Value
        End Set
    End Property
    Private WithEvents myCCYNormal As ControlDisplayAttributes
    ''' <summary>
    ''' TypeConverter and Content serialization let the designer show and persist the style's
    ''' sub-properties. The style is stored on optEURUSD, which serves as the template for all four
    ''' pair buttons.
    ''' </summary>
    <Category("Custom CCY"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property CCYNormal() As ControlDisplayAttributes
        Get
            CCYNormal = optEURUSD.NormalStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            ' Stored on optEURUSD first, then RefreshCCYControls passes it to the other three, so
            ' the getter and all four buttons agree.
            optEURUSD.NormalStyle = Value
            RefreshCCYControls()
        End Set
    End Property
    Private WithEvents myCCYHover As ControlDisplayAttributes
    <Category("Custom CCY"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
   Public Property CCYHover() As ControlDisplayAttributes
        Get
            CCYHover = optEURUSD.HoverStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            optEURUSD.HoverStyle = Value
            RefreshCCYControls()
        End Set
    End Property
    Private WithEvents myCCYChecked As ControlDisplayAttributes
    <Category("Custom CCY"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property CCYChecked() As ControlDisplayAttributes
        Get
            CCYChecked = optEURUSD.CheckedStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            optEURUSD.CheckedStyle = Value
            RefreshCCYControls()
        End Set
    End Property
    ''' <summary>
    ''' The border colour is kept on panelFXCCY itself, so it follows whatever panel CCYPanel
    ''' currently holds.
    ''' </summary>
    <Category("Custom CCY")> _
    Public Property CCYFrameBorderColor() As Color
        Get
            CCYFrameBorderColor = panelFXCCY.BorderColor
        End Get
        Set(ByVal Value As Color)
            panelFXCCY.BorderColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigns the normal, hover and checked styles of optEURUSD to the other three pair buttons.
    ''' It is called after each style setter and once in Load, so styles set on optEURUSD at design
    ''' time reach the other buttons.
    ''' </summary>
    Private Sub RefreshCCYControls()
        optGBPUSD.NormalStyle = optEURUSD.NormalStyle
        optUSDJPY.NormalStyle = optEURUSD.NormalStyle
        optEURJPY.NormalStyle = optEURUSD.NormalStyle

        optGBPUSD.HoverStyle = optEURUSD.HoverStyle
        optUSDJPY.HoverStyle = optEURUSD.HoverStyle
        optEURJPY.HoverStyle = optEURUSD.HoverStyle

        optGBPUSD.CheckedStyle = optEURUSD.CheckedStyle
        optUSDJPY.CheckedStyle = optEURUSD.CheckedStyle
        optEURJPY.CheckedStyle = optEURUSD.CheckedStyle
    End Sub

    'the Period panel
    Private WithEvents myPeriodNormal As ControlDisplayAttributes
    ''' <summary>
    ''' Same template scheme as the pair styles, with optHour as the source for the four period
    ''' buttons.
    ''' </summary>
    <Category("Custom Period"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property PeriodNormal() As ControlDisplayAttributes
        Get
            PeriodNormal = optHour.NormalStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            optHour.NormalStyle = Value
            RefreshPeriodControls()
        End Set
    End Property
    Private WithEvents myPeriodHover As ControlDisplayAttributes
    <Category("Custom Period"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
   Public Property PeriodHover() As ControlDisplayAttributes
        Get
            PeriodHover = optHour.HoverStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            optHour.HoverStyle = Value
            RefreshPeriodControls()
        End Set
    End Property
    Private WithEvents myPeriodChecked As ControlDisplayAttributes
    <Category("Custom Period"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property PeriodChecked() As ControlDisplayAttributes
        Get
            PeriodChecked = optHour.CheckedStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            optHour.CheckedStyle = Value
            RefreshPeriodControls()
        End Set
    End Property
    <Category("Custom Period")> _
    Public Property PeriodFrameBorderColor() As Color
        Get
            PeriodFrameBorderColor = PanelFXPeriod.BorderColor
        End Get
        Set(ByVal Value As Color)
            PanelFXPeriod.BorderColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Gives optDay, optWeek and optMonth the three styles held by optHour.
    ''' </summary>
    Private Sub RefreshPeriodControls()
        optDay.NormalStyle = optHour.NormalStyle
        optWeek.NormalStyle = optHour.NormalStyle
        optMonth.NormalStyle = optHour.NormalStyle

        optDay.HoverStyle = optHour.HoverStyle
        optWeek.HoverStyle = optHour.HoverStyle
        optMonth.HoverStyle = optHour.HoverStyle

        optDay.CheckedStyle = optHour.CheckedStyle
        optWeek.CheckedStyle = optHour.CheckedStyle
        optMonth.CheckedStyle = optHour.CheckedStyle
    End Sub

    'the Average panel
    Public Property AveragePanel() As Panel
        Get
            AveragePanel = panAverage
        End Get
        Set(ByVal Value As Panel)
            ' Like CCYPanel, assigning only swaps the field reference and leaves the
            ' designer-built panel in place.
            panAverage = Value
        End Set
    End Property
    Private WithEvents myAverageNormal As ControlDisplayAttributes
    ''' <summary>
    ''' opt10 is the style template for the four average buttons.
    ''' </summary>
    <Category("Custom Average"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property AverageNormal() As ControlDisplayAttributes
        Get
            AverageNormal = opt10.NormalStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            opt10.NormalStyle = Value
            RefreshAverageControls()
        End Set
    End Property
    Private WithEvents myAverageHover As ControlDisplayAttributes
    <Category("Custom Average"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
   Public Property AverageHover() As ControlDisplayAttributes
        Get
            AverageHover = opt10.HoverStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            opt10.HoverStyle = Value
            RefreshAverageControls()
        End Set
    End Property
    Private WithEvents myAverageChecked As ControlDisplayAttributes
    <Category("Custom Average"), TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property AverageChecked() As ControlDisplayAttributes
        Get
            AverageChecked = opt10.CheckedStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            opt10.CheckedStyle = Value
            RefreshAverageControls()
        End Set
    End Property
    <Category("Custom Average")> _
    Public Property AverageFrameBorderColor() As Color
        Get
            AverageFrameBorderColor = panelFXAverage.BorderColor
        End Get
        Set(ByVal Value As Color)
            panelFXAverage.BorderColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Gives opt30, opt60 and opt120 the three styles held by opt10.
    ''' </summary>
    Private Sub RefreshAverageControls()
        opt30.NormalStyle = opt10.NormalStyle
        opt60.NormalStyle = opt10.NormalStyle
        opt120.NormalStyle = opt10.NormalStyle

        opt30.HoverStyle = opt10.HoverStyle
        opt60.HoverStyle = opt10.HoverStyle
        opt120.HoverStyle = opt10.HoverStyle

        opt30.CheckedStyle = opt10.CheckedStyle
        opt60.CheckedStyle = opt10.CheckedStyle
        opt120.CheckedStyle = opt10.CheckedStyle
    End Sub

    ''' <summary>
    ''' Rebuilds series 0 from one service reply and lays out the X-axis labels. Points are plotted
    ''' against their array index, not their time, so gaps in quoting leave no gaps on the chart;
    ''' times only decide where labels go. Repaint is switched off first so the chart does not
    ''' redraw between the many property and data changes. Any exception is written to Debug output,
    ''' and the chart is left as it stood at that point.
    ''' </summary>
    Private Sub FillCCYChart(ByVal quotesArr() As QuotePoint)
        DebugThreadID("CCYChart.FillCCYChart")
        Try
            myChart.Repaint = False
            ''add quotes to series
            Dim cnt As Integer
            Dim quo As QuotePoint

            Dim myAxis As Axis = Nothing
            Dim myAxisY As Axis = Nothing

            'format y axis
            myAxisY = myChart.ChartArea.AxisY
            myAxisY.Thickness = 1
            myAxisY.AnnoFormat = FormatEnum.NumericGeneral
            ' Pattern ####0 shows the Y values as whole numbers.
            myAxisY.AnnoFormatString = "####0"
            myAxisY.GridMajor.Color = Color.DarkGray
            myAxisY.GridMajor.Pattern = LinePatternEnum.Solid
            myAxisY.GridMajor.Visible = True
            ''output series
            myChart.ChartArea.PlotArea.Boxed = True

            ' Removes the labels from the previous fill; without this, each refresh would add
            ' another set on top.
            myChart.ChartArea.AxisX.ValueLabels.Clear()

            ' The designer PropBag defines one series in Group1, and this line relies on that
            ' series being present.
            myChartSeries = myChart.ChartGroups(0).ChartData.SeriesList(0)
            myChartSeries.X.Clear()
            myChartSeries.Y.Clear()
            myChartSeries.X.Length = quotesArr.Length
            myChartSeries.Y.Length = quotesArr.Length

            myChartSeries.LineStyle.Thickness = 2
            myChartSeries.LineStyle.Color = myLineColor

            ' Each point's X is its index cnt and its Y is its Pips value. A failing point is
            ' logged and skipped, so the rest still plot.
            For cnt = 0 To quotesArr.GetUpperBound(0)
                quo = quotesArr(cnt)
                Try
                    myChartSeries.X.Add(cnt)
                    myChartSeries.Y.Add(quo.Pips)
                Catch ex As Exception
                    Debug.WriteLine(ex.ToString)
                End Try
            Next

            myAxis = myChart.ChartArea.AxisX
            myAxis.Thickness = 1
            myAxis.TickMinor = TickMarksEnum.None
            ' ValueLabels makes the X axis show only the labels added below, not the numeric
            ' indices.
            myAxis.AnnoMethod = AnnotationMethodEnum.ValueLabels
            myAxis.GridMajor.Color = Color.DarkGray
            myAxis.GridMajor.Pattern = LinePatternEnum.Solid
            myAxis.GridMajor.Visible = False
            myAxis.GridMinor.Visible = False

            Dim quoDT As System.DateTime
            Dim valLabelDT As DateTime
            Dim igrid As Integer
            ' An empty array throws here because index 0 does not exist, and the exception lands
            ' in the outer Catch; a Nothing array throws earlier, at quotesArr.Length. All label
            ' times are compared in UTC, and ToUniversalTime treats Local or Unspecified values as
            ' machine local time.
            quoDT = quotesArr(0).QuoteDT.ToUniversalTime
            valLabelDT = quotesArr(0).QuoteDT.ToUniversalTime

            Debug.WriteLine("RESOLUTION :  " & myChartRes.ToString)
            Debug.WriteLine("Next label INIT " & valLabelDT.ToString)
            ' The first label boundary is the first step after the first quote. For Hour, a first
            ' quote at 14:37:25 gives 14:40:00.
            valLabelDT = GetNextLabelDT(quoDT)

            Dim label As ValueLabel
            igrid = 0
            ' A label goes on the first index whose quote time is strictly after the pending
            ' boundary, and it shows the boundary time, not the quote's own time. The next
            ' boundary is then computed from that quote. Hour example: with boundary 14:40:00 and
            ' quotes at 14:39:55 and 14:40:05 on indices 7 and 8, index 8 gets label 14:40 and the
            ' next boundary becomes 14:50:00. A quote at exactly 14:40:00 would not place the
            ' label.
            For igrid = 0 To quotesArr.GetUpperBound(0)
                If DateTime.Compare(quotesArr(igrid).QuoteDT.ToUniversalTime, valLabelDT) > 0 Then
                    label = myChart.ChartArea.AxisX.ValueLabels.AddNewLabel
                    label.NumericValue = igrid
                    label.Text = GetXLabel(valLabelDT)
                    valLabelDT = GetNextLabelDT(quotesArr(igrid).QuoteDT.ToUniversalTime)
                End If
            Next
            ' Places the Y axis at the left end of the X range.
            myChart.ChartArea.AxisY.Origin = myChart.ChartArea.AxisX.Min
            ' The Y range follows the data on each fill, so the visible scale can shift with every
            ' refresh.
            myChart.ChartArea.AxisY.AutoMax = True
            myChart.ChartArea.AxisY.AutoMin = True
            myChartSeries.Display = SeriesDisplayEnum.Show
            myChartSeries.Display = SeriesDisplayEnum.ExcludeHoles
            ' Turns drawing back on and forces an immediate redraw with the new data.
            myChart.Repaint = True
            myChart.Refresh()
            Debug.WriteLine("Chart updated : " & Now.ToString)

        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Formats a label boundary for the current resolution: clock time for Hour and Day, the
    ''' weekday name for Week, and day.month.two-digit-year for Month. For any other resolution
    ''' value the function ends without a Return and yields Nothing.
    ''' </summary>
    Private Function GetXLabel(ByVal dat As Date) As String
        Select Case myChartRes
            Case ChartQuoteResolution.Hour, ChartQuoteResolution.Day
                Return dat.ToString("HH:mm")
            Case ChartQuoteResolution.Week
                Return dat.DayOfWeek.ToString
            Case ChartQuoteResolution.Month
                Return dat.ToString("dd.MM.yy")
        End Select
    End Function
    ''' <summary>
    ''' Returns the label boundary that follows currDT for the current resolution: ten-minute marks
    ''' for Hour, two-hour marks for Day, the next weekday midnight for Week and a Monday for Month.
    ''' For a resolution outside these four it returns the default DateTime, so every quote compares
    ''' as later and every index receives a label.
    ''' </summary>
    Private Function GetNextLabelDT(ByVal currDT As DateTime) As DateTime
        Dim nextMinute As DateTime
        Select Case myChartRes
            Case ChartQuoteResolution.Hour
                ' Adds the seconds left until the next multiple of ten minutes. At 14:37:25 the
                ' time is 7*60+25=445 seconds into its block, so adding 600-445=155 seconds gives
                ' 14:40:00; the sub-second part of currDT is kept. At exactly 14:40:00 the result
                ' is 14:50:00.
                GetNextLabelDT = currDT.AddSeconds(60 * 10 - ((currDT.Minute Mod 10) * 60 + currDT.Second))
            Case ChartQuoteResolution.Day
                ' Steps back to one minute past the current hour. 14:37:25 is 37*60+25=2245
                ' seconds past the hour, and adding 60-2245=-2185 seconds gives 14:01:00.
                nextMinute = currDT.AddSeconds(60 - (currDT.Minute * 60 + currDT.Second))
                ' From hh:01 this adds 120-1=119 minutes, landing on the full hour two hours after
                ' the current hour began: 14:01:00 becomes 16:00:00.
                GetNextLabelDT = nextMinute.AddMinutes(60 * 2 - nextMinute.Minute)
            Case ChartQuoteResolution.Week
                ' Gives midnight of the next weekday. Friday, Saturday and Sunday all map to the
                ' following Monday (+3, +2 and +1 days), and other days map to the next day.
                Select Case currDT.DayOfWeek
                    Case DayOfWeek.Friday
                        GetNextLabelDT = currDT.Date.AddDays(3)
                    Case DayOfWeek.Saturday
                        GetNextLabelDT = currDT.Date.AddDays(2)
                    Case DayOfWeek.Sunday
                        GetNextLabelDT = currDT.Date.AddDays(1)
                    Case Else
                        GetNextLabelDT = currDT.Date.AddDays(1)
                End Select
            Case ChartQuoteResolution.Month
                Select Case currDT.DayOfWeek
                    Case DayOfWeek.Friday
                        GetNextLabelDT = currDT.Date.AddDays(3)
                    Case DayOfWeek.Monday
                        GetNextLabelDT = currDT.Date.AddDays(3)
                    Case DayOfWeek.Saturday
                        GetNextLabelDT = currDT.Date.AddDays(2)
                    Case DayOfWeek.Sunday
                        GetNextLabelDT = currDT.Date.AddDays(1)
                    Case DayOfWeek.Thursday
                        GetNextLabelDT = currDT.Date.AddDays(4)
                    Case DayOfWeek.Tuesday
                        GetNextLabelDT = currDT.Date.AddDays(2)
                    Case DayOfWeek.Wednesday
                        GetNextLabelDT = currDT.Date.AddDays(1)
                End Select
                ' Gives midnight of a Monday, with DayOfWeek running from 0 for Sunday to 6 for
                ' Saturday. Wednesday (3) adds 5 days to reach the next Monday, Monday (1) adds 7,
                ' and Sunday (0) adds 8.
                GetNextLabelDT = currDT.Date.AddDays(8 - currDT.DayOfWeek)
        End Select
    End Function

    ''' <summary>
    ''' Creates the nine style objects, each given this control, before the designer builds the
    ''' child controls.
    ''' </summary>
    Public Sub New()

        myCCYNormal = New ControlDisplayAttributes(Me)
        myCCYHover = New ControlDisplayAttributes(Me)
        myCCYChecked = New ControlDisplayAttributes(Me)
        myPeriodNormal = New ControlDisplayAttributes(Me)
        myPeriodHover = New ControlDisplayAttributes(Me)
        myPeriodChecked = New ControlDisplayAttributes(Me)
        myAverageNormal = New ControlDisplayAttributes(Me)
        myAverageHover = New ControlDisplayAttributes(Me)
        myAverageChecked = New ControlDisplayAttributes(Me)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property ChartLineColor() As Color
        Get
            ChartLineColor = myLineColor
        End Get
        Set(ByVal Value As Color)
            myLineColor = Value
        End Set
    End Property
    Public Property ChartAveragelineColor() As Color
        Get
            ChartAveragelineColor = myAvgLineColor
        End Get
        Set(ByVal Value As Color)
            myAvgLineColor = Value
        End Set
    End Property
    Public Property CCYBackDefaultColor() As Color
        Get
            CCYBackDefaultColor = myCCYBackDefaultColor
        End Get
        Set(ByVal Value As Color)
            myCCYBackDefaultColor = Value
        End Set
    End Property
    Public Property CCYBackSelectedColor() As Color
        Get
            CCYBackSelectedColor = myCCYBackSelectedColor
        End Get
        Set(ByVal Value As Color)
            myCCYBackSelectedColor = Value
        End Set
    End Property
    Public Overrides Property BackColor() As Color
        Get
            Backcolor = MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            MyBase.BackColor = Value
        End Set
    End Property
    Public Property PeriodBackDefaultColor() As Color
        Get
            PeriodBackDefaultColor = myPeriodBackDefaultColor
        End Get
        Set(ByVal Value As Color)
            myPeriodBackDefaultColor = Value
        End Set
    End Property
    Public Property PeriodBackSelectedColor() As Color
        Get
            PeriodBackSelectedColor = myPeriodBackSelectedColor
        End Get
        Set(ByVal Value As Color)
            myPeriodBackSelectedColor = Value
        End Set
    End Property
    Public Property AverageBackDefaultColor() As Color
        Get
            AverageBackDefaultColor = myAverageBackDefaultColor
        End Get
        Set(ByVal Value As Color)
            myAverageBackDefaultColor = Value
        End Set
    End Property
    Public Property AverageBackSelectedColor() As Color
        Get
            AverageBackSelectedColor = myAverageBackSelectedColor
        End Get
        Set(ByVal Value As Color)
            myAverageBackSelectedColor = Value
        End Set
    End Property
    Public Property CCYForeDefaultColor() As Color
        Get
            CCYForeDefaultColor = myCCYForeDefaultColor
        End Get
        Set(ByVal Value As Color)
            myCCYForeDefaultColor = Value
        End Set
    End Property
    Public Property CCYForeSelectedColor() As Color
        Get
            CCYForeSelectedColor = myCCYForeSelectedColor
        End Get
        Set(ByVal Value As Color)
            myCCYForeSelectedColor = Value
        End Set
    End Property
    Public Overrides Property ForeColor() As Color
        Get
            Forecolor = MyBase.ForeColor
        End Get
        Set(ByVal Value As Color)
            MyBase.ForeColor = Value
        End Set
    End Property
    Public Property PeriodForeDefaultColor() As Color
        Get
            PeriodForeDefaultColor = myPeriodForeDefaultColor
        End Get
        Set(ByVal Value As Color)
            myPeriodForeDefaultColor = Value
        End Set
    End Property
    Public Property PeriodForeSelectedColor() As Color
        Get
            PeriodForeSelectedColor = myPeriodForeSelectedColor
        End Get
        Set(ByVal Value As Color)
            myPeriodForeSelectedColor = Value
        End Set
    End Property
    Public Property AverageForeDefaultColor() As Color
        Get
            AverageForeDefaultColor = myAverageForeDefaultColor
        End Get
        Set(ByVal Value As Color)
            myAverageForeDefaultColor = Value
        End Set
    End Property
    Public Property AverageForeSelectedColor() As Color
        Get
            AverageForeSelectedColor = myAverageForeSelectedColor
        End Get
        Set(ByVal Value As Color)
            myAverageForeSelectedColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Applies the current selections as if they had just been made. ChangeCCY re-arms the timer
    ''' with a zero due time, which triggers an immediate fetch, and ChangeAverage then sets or
    ''' clears the trend line. Call it after Load; any error is swallowed silently here.
    ''' </summary>
    Public Sub StartChart()
        Try
            ChangeCCY(myChartCCY)
            ChangeAverage(myChartAverage)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Passing Timeout.Infinite as both the due time and the period disables the timer without
    ''' disposing it, so StartChart or any new selection can re-arm it. A callback that is already
    ''' running can still post one more refresh.
    ''' </summary>
    Public Sub StopChart()
        Try
            If Not myTimer Is Nothing Then
                myTimer.Change(Timeout.Infinite, Timeout.Infinite)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the initial checked buttons and styles, then creates the timer in a disabled state
    ''' along with the service proxy. Nothing is fetched until StartChart or a selection arms the
    ''' timer.
    ''' </summary>
    Private Sub CCYChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        optEURUSD.Checked = True
        optHour.Checked = True
        opt10.Checked = True
        ' Passes the template styles on, so styles set at design time on optEURUSD, optHour and
        ' opt10 reach the sibling buttons.
        RefreshCCYControls()
        RefreshPeriodControls()
        RefreshAverageControls()

        btnEURUSD.BackColor = myCCYBackSelectedColor
        btnHour.BackColor = myPeriodBackSelectedColor

        ' An infinite due time and period leave the timer idle.
        myTimer = New Threading.Timer(AddressOf Me.TimerProc, Nothing, Timeout.Infinite, Timeout.Infinite)

        myChartService = New garletra.chart.ChartService
        Try
            myChartService.Url = CStr(New System.Configuration.AppSettingsReader().GetValue("ChartService.url", GetType(String)))
        Catch ex As Exception
        End Try
        myLog.Log("Chart Loaded with URL " & myChartService.Url)
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread, so it must not touch controls. BeginInvoke queues RefreshChart
    ''' on the UI thread and returns at once, so the timer thread never waits for the web call.
    ''' </summary>
    Private Sub TimerProc(ByVal state As Object)
        ' Keeps the designer host from calling the service.
        If Me.DesignMode = True Then
            Exit Sub
        End If
        DebugThreadID("CCYChart.TimerProc")
        Me.BeginInvoke(New MethodInvoker(AddressOf RefreshChart))
    End Sub
    ''' <summary>
    ''' Fetches quotes for the current pair and resolution and redraws. It runs on the UI thread
    ''' through TimerProc and is public so the host can force a refresh. The service call is
    ''' synchronous, so the UI is blocked until it returns, which is why the wait cursor is shown.
    ''' </summary>
    Public Sub RefreshChart()
        If Me.DesignMode = True Then
            Exit Sub
        End If
        DebugThreadID("CCYChart.RefreshChart")
        ' Serialises whole refreshes against any other code that locks on this control.
        SyncLock (Me)
            Dim quotes() As QuotePoint
            Me.Cursor = Cursors.WaitCursor
            Try
                ' Sleep(0) yields the rest of the time slice to other ready threads; it does not
                ' pump UI messages.
                Thread.Sleep(0)
                quotes = myChartService.GetChartQuotes(myChartCCY, myChartRes)
                Thread.Sleep(0)
                FillCCYChart(quotes)
                Thread.Sleep(0)
            Catch ex As Exception
                ' A failed fetch is only logged, and the chart keeps showing the previous data
                ' until the next tick.
                Debug.WriteLine(ex.ToString)
            Finally
                ' Restores the cursor whether or not the fetch succeeded.
                Me.Cursor = Cursors.Default
            End Try
        End SyncLock
    End Sub

    Private Sub btnHour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeResolution(ChartQuoteResolution.Hour)
    End Sub
    Private Sub btnDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeResolution(ChartQuoteResolution.Day)
    End Sub
    Private Sub btnWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeResolution(ChartQuoteResolution.Week)
    End Sub
    Private Sub btnMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeResolution(ChartQuoteResolution.Month)
    End Sub
    Private Sub btnEURUSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEURUSD.Click
    End Sub
    Private Sub btnGBPUSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGBPUSD.Click
        ChangeCCY(ChartQuoteCCY.GBPUSD)
    End Sub
    Private Sub btnUSDJPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUSDJPY.Click
        ChangeCCY(ChartQuoteCCY.USDJPY)
    End Sub
    Private Sub btnEURJPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEURJPY.Click
        ChangeCCY(ChartQuoteCCY.EURJPY)
    End Sub
    ''' <summary>
    ''' Stores the pair, resets all pair buttons to their default look and then marks the chosen
    ''' one, both on the opt buttons and on the btn buttons of the hidden panCCY. It ends by calling
    ''' ChangeResolution with the unchanged resolution, whose zero due time causes an immediate
    ''' fetch for the new pair.
    ''' </summary>
    Private Sub ChangeCCY(ByVal newCCY As ChartQuoteCCY)
        Try
            ' Set before the timer is re-armed, so the queued refresh already reads the new pair.
            myChartCCY = newCCY

            optEURUSD.Checked = False
            optGBPUSD.Checked = False
            optUSDJPY.Checked = False
            optEURJPY.Checked = False

            btnEURUSD.BackColor = myCCYBackDefaultColor
            btnGBPUSD.BackColor = myCCYBackDefaultColor
            btnUSDJPY.BackColor = myCCYBackDefaultColor
            btnEURJPY.BackColor = myCCYBackDefaultColor

            btnEURUSD.ForeColor = myCCYForeDefaultColor
            btnGBPUSD.ForeColor = myCCYForeDefaultColor
            btnUSDJPY.ForeColor = myCCYForeDefaultColor
            btnEURJPY.ForeColor = myCCYForeDefaultColor

            Select Case newCCY
                Case ChartQuoteCCY.EURJPY
                    btnEURJPY.BackColor = myCCYBackSelectedColor
                    btnEURJPY.ForeColor = myCCYForeSelectedColor
                    optEURJPY.Checked = True
                Case ChartQuoteCCY.EURUSD
                    optEURUSD.Checked = True
                    btnEURUSD.BackColor = myCCYBackSelectedColor
                    btnEURUSD.ForeColor = myCCYForeSelectedColor
                Case ChartQuoteCCY.GBPUSD
                    btnGBPUSD.BackColor = myCCYBackSelectedColor
                    btnGBPUSD.ForeColor = myCCYForeSelectedColor
                    optGBPUSD.Checked = True
                Case ChartQuoteCCY.USDJPY
                    btnUSDJPY.BackColor = myCCYBackSelectedColor
                    btnUSDJPY.ForeColor = myCCYForeSelectedColor
                    optUSDJPY.Checked = True
            End Select
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
        ' Placed outside the Try, so it runs even if the restyling failed.
        ChangeResolution(myChartRes)
    End Sub
    ''' <summary>
    ''' Restyles the period buttons, stores the resolution and re-arms the timer. A due time of 0
    ''' fires the callback at once, and each choice sets the refresh rate: Hour every 15 seconds,
    ''' Day every 6 minutes, Week every 2 hours and Month every 30 minutes. Change replaces any
    ''' earlier schedule, so switching never leaves two rates running.
    ''' </summary>
    Private Sub ChangeResolution(ByVal newRes As ChartQuoteResolution)
        Try
            optHour.Checked = False
            optDay.Checked = False
            optWeek.Checked = False
            optMonth.Checked = False

            btnHour.BackColor = myPeriodBackDefaultColor
            btnDay.BackColor = myPeriodBackDefaultColor
            btnWeek.BackColor = myPeriodBackDefaultColor
            btnMonth.BackColor = myPeriodBackDefaultColor

            btnHour.ForeColor = myPeriodForeDefaultColor
            btnDay.ForeColor = myPeriodForeDefaultColor
            btnWeek.ForeColor = myPeriodForeDefaultColor
            btnMonth.ForeColor = myPeriodForeDefaultColor

            ' Stored before Change, so that the immediate callback fetches by the new resolution
            ' and GetNextLabelDT spaces labels by it.
            myChartRes = newRes

            Select Case myChartRes
                ' If myTimer is Nothing because Load has not run, Change throws and the Catch only
                ' logs it, so no period button is marked as selected.
                Case ChartQuoteResolution.Hour
                    'update every 15 seconds
                    myTimer.Change(TimeSpan.FromSeconds(0), TimeSpan.FromSeconds(15))

                    btnHour.BackColor = myPeriodBackSelectedColor
                    btnHour.ForeColor = myPeriodForeSelectedColor
                    optHour.Checked = True
                Case ChartQuoteResolution.Day
                    'update every 6 minutes
                    myTimer.Change(TimeSpan.FromSeconds(0), TimeSpan.FromMinutes(6))

                    btnDay.BackColor = myPeriodBackSelectedColor
                    btnDay.ForeColor = myPeriodForeSelectedColor
                    optDay.Checked = True
                Case ChartQuoteResolution.Month
                    'update every 30 minutes
                    myTimer.Change(TimeSpan.FromSeconds(0), TimeSpan.FromMinutes(30))

                    btnMonth.BackColor = myPeriodBackSelectedColor
                    btnMonth.ForeColor = myPeriodForeSelectedColor
                    optMonth.Checked = True
                Case ChartQuoteResolution.Week
                    'update every 2 hours
                    myTimer.Change(TimeSpan.FromSeconds(0), TimeSpan.FromHours(2))

                    btnWeek.BackColor = myPeriodBackSelectedColor
                    btnWeek.ForeColor = myPeriodForeSelectedColor
                    optWeek.Checked = True
            End Select
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the four average buttons using the Period colours and stores the size. For SecsNone
    ''' it removes the trend line. For any other size it calls ChangeCCY to restyle and fetch again,
    ''' then replaces the chart's trend list with one moving-average line over series 0.
    ''' </summary>
    Private Sub ChangeAverage(ByVal newAvg As MovingAverageSize)
        Try
            btnAvg10.BackColor = PeriodBackDefaultColor
            btnAvg30.BackColor = PeriodBackDefaultColor
            btnAvg60.BackColor = PeriodBackDefaultColor
            btnAvg120.BackColor = PeriodBackDefaultColor

            btnAvg10.ForeColor = PeriodForeDefaultColor
            btnAvg30.ForeColor = PeriodForeDefaultColor
            btnAvg60.ForeColor = PeriodForeDefaultColor
            btnAvg120.ForeColor = PeriodForeDefaultColor

            opt10.Checked = False
            opt30.Checked = False
            opt60.Checked = False
            opt120.Checked = False

            myChartAverage = newAvg
            ' SecsNone only empties the trend list; it triggers no fetch.
            If newAvg = MovingAverageSize.SecsNone Then
                'no line, clear the trend list
                If myChart.ChartGroups(0).ChartData.TrendsList.Count > 0 Then
                    myChart.ChartGroups(0).ChartData.TrendsList.Clear()
                End If
            Else
                ' Triggers the same restyle and immediate fetch as picking the pair again. The
                ' refresh is posted to the UI message queue, so when this runs on the UI thread it
                ' executes only after this method returns, by which time the new trend line below
                ' is already in the list.
                ChangeCCY(myChartCCY)

                Select Case newAvg
                    Case MovingAverageSize.Secs10
                        btnAvg10.BackColor = PeriodBackSelectedColor
                        btnAvg10.ForeColor = PeriodForeSelectedColor
                        opt10.Checked = True
                    Case MovingAverageSize.Secs30
                        btnAvg30.BackColor = PeriodBackSelectedColor
                        btnAvg30.ForeColor = PeriodForeSelectedColor
                        opt30.Checked = True
                    Case MovingAverageSize.Secs60
                        btnAvg60.BackColor = PeriodBackSelectedColor
                        btnAvg60.ForeColor = PeriodForeSelectedColor
                        opt60.Checked = True
                    Case MovingAverageSize.Secs120
                        btnAvg120.BackColor = PeriodBackSelectedColor
                        btnAvg120.ForeColor = PeriodForeSelectedColor
                        opt120.Checked = True
                End Select

                ' Clearing first keeps at most one trend line in the list.
                myChart.ChartGroups(0).ChartData.TrendsList.Clear()
                Dim myTrendLine As New TrendLine
                With myTrendLine
                    .SeriesIndex = 0
                    .LineStyle.Color = myAvgLineColor
                    .LineStyle.Thickness = 2
                    ' The enum value becomes the trend line's Period, the number of points
                    ' averaged: Secs30 averages 30 consecutive quotes.
                    .Period = newAvg
                    .TrendLineType = TrendLineTypeEnum.MovingAverage
                End With
                Thread.Sleep(10)
                myChart.ChartGroups(0).ChartData.TrendsList.Add(myTrendLine)
                Thread.Sleep(10)
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    Private Sub btnAvg10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeAverage(MovingAverageSize.Secs10)
    End Sub
    Private Sub btnAvg30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeAverage(MovingAverageSize.Secs30)
    End Sub
    Private Sub btnAvg60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeAverage(MovingAverageSize.Secs60)
    End Sub
    Private Sub btnAvg120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeAverage(MovingAverageSize.Secs120)
    End Sub
    Private Sub btnTrades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrades.Click

    End Sub
    Private Sub myChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles myChart.Load

    End Sub
    ''' <summary>
    ''' Draws a red line from (10,10) to (500,100) over btnTrades, clipped to the button's bounds;
    ''' InitializeComponent sets btnTrades hidden and disabled.
    ''' </summary>
    Private Sub btnTrades_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnTrades.Paint
        Dim myGraphics As Graphics = e.Graphics
        Dim myPen As Pen = New Pen(Color.Red)

        myGraphics.DrawLine(myPen, 10, 10, 500, 100)
    End Sub

    ''' <summary>
    ''' Draws the same line, 5 pixels wide, over panCCY, which InitializeComponent also hides.
    ''' </summary>
    Private Sub panCCY_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panCCY.Paint
        Dim myGraphics As Graphics = e.Graphics
        Dim myPen As Pen = New Pen(Color.Red)

        myPen.Width = 5

        myGraphics.DrawLine(myPen, 10, 10, 500, 100)
    End Sub
    ''' <summary>
    ''' These four handlers serve the pair selectors shown in panelFXCCY, and each one funnels into
    ''' ChangeCCY.
    ''' </summary>
    Private Sub optEURUSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optEURUSD.Click
        ChangeCCY(ChartQuoteCCY.EURUSD)
    End Sub
    Private Sub optGBPUSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGBPUSD.Click
        ChangeCCY(ChartQuoteCCY.GBPUSD)
    End Sub
    Private Sub optUSDJPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUSDJPY.Click
        ChangeCCY(ChartQuoteCCY.USDJPY)
    End Sub
    Private Sub optEURJPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optEURJPY.Click
        ChangeCCY(ChartQuoteCCY.EURJPY)
    End Sub
    ''' <summary>
    ''' The period selectors in PanelFXPeriod, each funnelling into ChangeResolution.
    ''' </summary>
    Private Sub optHour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHour.Click
        ChangeResolution(ChartQuoteResolution.Hour)
    End Sub
    Private Sub optDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDay.Click
        ChangeResolution(ChartQuoteResolution.Day)
    End Sub
    Private Sub optWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeek.Click
        ChangeResolution(ChartQuoteResolution.Week)
    End Sub
    Private Sub optMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonth.Click
        ChangeResolution(ChartQuoteResolution.Month)
    End Sub

    ''' <summary>
    ''' Works as an on/off toggle. If opt10 reads as checked when Click is handled, the average is
    ''' removed; otherwise a 10-point average is set. The result therefore depends on whether the
    ''' button's Checked value has already changed by the time Click is raised.
    ''' </summary>
    Private Sub opt10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt10.Click
        If opt10.Checked = True Then
            ChangeAverage(MovingAverageSize.SecsNone)
        Else
            ChangeAverage(MovingAverageSize.Secs10)
        End If
    End Sub
    ''' <summary>
    ''' Same toggle for a 30-point average.
    ''' </summary>
    Private Sub opt30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt30.Click
        If opt30.Checked = True Then
            ChangeAverage(MovingAverageSize.SecsNone)
        Else
            ChangeAverage(MovingAverageSize.Secs30)
        End If
    End Sub
    ''' <summary>
    ''' Same toggle for a 60-point average.
    ''' </summary>
    Private Sub opt60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt60.Click
        If opt60.Checked = True Then
            ChangeAverage(MovingAverageSize.SecsNone)
        Else
            ChangeAverage(MovingAverageSize.Secs60)
        End If
    End Sub
    ''' <summary>
    ''' Same toggle for a 120-point average.
    ''' </summary>
    Private Sub opt120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt120.Click
        If opt120.Checked = True Then
            ChangeAverage(MovingAverageSize.SecsNone)
        Else
            ChangeAverage(MovingAverageSize.Secs120)
        End If
    End Sub

    Private Sub panPeriods_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panPeriods.Paint

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets the base call run even when myTimer is Nothing because the handle
    ''' was destroyed before Load. Disposing the timer stops further scheduled ticks.
    ''' </summary>
    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        On Error Resume Next
        myTimer.Dispose()
        MyBase.OnHandleDestroyed(e)
    End Sub
End Class
