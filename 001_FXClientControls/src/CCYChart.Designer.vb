Partial Class CCYChart
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnEURUSD As System.Windows.Forms.Button
    Friend WithEvents btnGBPUSD As System.Windows.Forms.Button
    Friend WithEvents btnUSDJPY As System.Windows.Forms.Button
    Friend WithEvents btnEURJPY As System.Windows.Forms.Button
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents lblAverage As System.Windows.Forms.Label
    Friend WithEvents optEURUSD As FXClientControls.ButtonFXFlat
    Friend WithEvents optGBPUSD As FXClientControls.ButtonFXFlat
    Friend WithEvents optUSDJPY As FXClientControls.ButtonFXFlat
    Friend WithEvents optEURJPY As FXClientControls.ButtonFXFlat
    Friend WithEvents optHour As FXClientControls.ButtonFXFlat
    Friend WithEvents optDay As FXClientControls.ButtonFXFlat
    Friend WithEvents optWeek As FXClientControls.ButtonFXFlat
    Friend WithEvents optMonth As FXClientControls.ButtonFXFlat
    Friend WithEvents PanelFXPeriod As FXClientControls.PanelFX
    Friend WithEvents btnMonth As System.Windows.Forms.Button
    Friend WithEvents btnWeek As System.Windows.Forms.Button
    Friend WithEvents btnDay As System.Windows.Forms.Button
    Friend WithEvents btnHour As System.Windows.Forms.Button
    Friend WithEvents btnAvg120 As System.Windows.Forms.Button
    Friend WithEvents btnAvg60 As System.Windows.Forms.Button
    Friend WithEvents btnAvg30 As System.Windows.Forms.Button
    Friend WithEvents btnAvg10 As System.Windows.Forms.Button
    Friend WithEvents panelFXAverage As FXClientControls.PanelFX
    Friend WithEvents opt120 As FXClientControls.ButtonFXFlat
    Friend WithEvents opt60 As FXClientControls.ButtonFXFlat
    Friend WithEvents opt30 As FXClientControls.ButtonFXFlat
    Friend WithEvents opt10 As FXClientControls.ButtonFXFlat
    Protected WithEvents myChart As C1.Win.C1Chart.C1Chart
    Protected WithEvents panCCY As System.Windows.Forms.Panel
    Protected WithEvents btnTrades As System.Windows.Forms.Button
    Protected WithEvents panelFXCCY As FXClientControls.PanelFX
    Protected WithEvents panPeriod As System.Windows.Forms.Panel
    Protected WithEvents Panel3 As System.Windows.Forms.Panel
    Protected WithEvents panPeriods As System.Windows.Forms.Panel
    Protected WithEvents panAverage As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.myChart = New C1.Win.C1Chart.C1Chart
        Me.panCCY = New System.Windows.Forms.Panel
        Me.btnEURJPY = New System.Windows.Forms.Button
        Me.btnUSDJPY = New System.Windows.Forms.Button
        Me.btnGBPUSD = New System.Windows.Forms.Button
        Me.btnEURUSD = New System.Windows.Forms.Button
        Me.panPeriods = New System.Windows.Forms.Panel
        Me.PanelFXPeriod = New FXClientControls.PanelFX
        Me.optMonth = New FXClientControls.ButtonFXFlat
        Me.optWeek = New FXClientControls.ButtonFXFlat
        Me.optDay = New FXClientControls.ButtonFXFlat
        Me.optHour = New FXClientControls.ButtonFXFlat
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.btnTrades = New System.Windows.Forms.Button
        Me.panAverage = New System.Windows.Forms.Panel
        Me.panelFXAverage = New FXClientControls.PanelFX
        Me.opt120 = New FXClientControls.ButtonFXFlat
        Me.opt60 = New FXClientControls.ButtonFXFlat
        Me.opt30 = New FXClientControls.ButtonFXFlat
        Me.opt10 = New FXClientControls.ButtonFXFlat
        Me.lblAverage = New System.Windows.Forms.Label
        Me.panelFXCCY = New FXClientControls.PanelFX
        Me.optEURJPY = New FXClientControls.ButtonFXFlat
        Me.optUSDJPY = New FXClientControls.ButtonFXFlat
        Me.optGBPUSD = New FXClientControls.ButtonFXFlat
        Me.optEURUSD = New FXClientControls.ButtonFXFlat
        Me.panPeriod = New System.Windows.Forms.Panel
        Me.btnMonth = New System.Windows.Forms.Button
        Me.btnWeek = New System.Windows.Forms.Button
        Me.btnDay = New System.Windows.Forms.Button
        Me.btnHour = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnAvg120 = New System.Windows.Forms.Button
        Me.btnAvg60 = New System.Windows.Forms.Button
        Me.btnAvg30 = New System.Windows.Forms.Button
        Me.btnAvg10 = New System.Windows.Forms.Button
        CType(Me.myChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCCY.SuspendLayout()
        Me.panPeriods.SuspendLayout()
        Me.PanelFXPeriod.SuspendLayout()
        Me.panAverage.SuspendLayout()
        Me.panelFXAverage.SuspendLayout()
        Me.panelFXCCY.SuspendLayout()
        Me.panPeriod.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'myChart
        '
        Me.myChart.DataSource = Nothing
        Me.myChart.Location = New System.Drawing.Point(0, -16)
        Me.myChart.Name = "myChart"
        Me.myChart.PropBag = "<?xml version=""1.0""?><Chart2DPropBag Version=""""><StyleCollection><NamedStyle Name=""" & _
            "PlotArea"" ParentName=""Area"" StyleData=""GradientStyle=None;Border=Solid,ControlTe" & _
            "xt,1;BackColor2=;BackColor=White;Opaque=True;HatchStyle=None;"" /><NamedStyle Name" & _
            "=""Legend"" ParentName=""Legend.default"" /><NamedStyle Name=""Footer"" ParentName=""C" & _
            "ontrol"" StyleData=""Border=None,Transparent,1;"" /><NamedStyle Name=""Area"" ParentN" & _
            "ame=""Area.default"" /><NamedStyle Name=""Control"" ParentName=""Control.default"" Styl" & _
            "eData=""BackColor=White;"" /><NamedStyle Name=""AxisX"" ParentName=""Area"" StyleData=" & _
            """Rotation=Rotate0;AlignHorz=Center;ForeColor=ControlText;Font=Microsoft Sans Serif" & _
            ", 8.25pt;AlignVert=Bottom;"" /><NamedStyle Name=""AxisY"" ParentName=""Area"" StyleData=" & _
            """Rotation=Rotate270;AlignHorz=Near;ForeColor=ControlText;Font=Microsoft Sans Seri" & _
            "f, 8.25pt;AlignVert=Center;"" /><NamedStyle Name=""LabelStyleDefault"" ParentName=""La" & _
            "belStyleDefault.default"" /><NamedStyle Name=""Legend.default"" ParentName=""Control""" & _
            " StyleData=""Border=None,Transparent,1;Wrap=False;AlignVert=Top;"" /><NamedStyle Na" & _
            "me=""LabelStyleDefault.default"" ParentName=""Control"" StyleData=""Border=None,Tran" & _
            "sparent,1;BackColor=Transparent;"" /><NamedStyle Name=""Header"" ParentName=""Control" & _
            """ StyleData=""Border=None,Transparent,1;"" /><NamedStyle Name=""Control.default"" Par" & _
            "entName="""" StyleData=""ForeColor=ControlText;Border=None,Transparent,1;BackColor" & _
            "=Control;"" /><NamedStyle Name=""AxisY2"" ParentName=""Area"" StyleData=""Rotation=Rot" & _
            "ate90;AlignHorz=Far;AlignVert=Center;"" /><NamedStyle Name=""Area.default"" ParentNa" & _
            "me=""Control"" StyleData=""Border=None,Transparent,1;AlignVert=Top;"" /></StyleCollec" & _
            "tion><ChartGroupsCollection><ChartGroup Name=""Group1"" Use3D=""False""><DataSerializ" & _
            "er DefaultSet=""True""><DataSeriesCollection><DataSeriesSerializer><LineStyle Color" & _
            "=""78, 148, 148"" /><SymbolStyle Color=""Coral"" Shape=""None"" /><SeriesLabel>series 0" & _
            "</SeriesLabel><Display>ExcludeHoles</Display><DataTypes>Single;Single;Double;Doubl" & _
            "e;Double</DataTypes><DataFields>;;;;</DataFields><FillStyle /></DataSeriesSerializ" & _
            "er></DataSeriesCollection></DataSerializer></ChartGroup><ChartGroup Name=""Group2"" " & _
            "Visible=""False""><DataSerializer /></ChartGroup></ChartGroupsCollection><Header Co" & _
            "mpass=""South"" Visible=""False"" /><Footer Compass=""South"" Visible=""False"" /><Legend " & _
            "Compass=""East"" Visible=""False"" /><ChartArea LocationDefault=""1, -1"" SizeDefault=" & _
            """490, -1"" /><Axes><Axis Max=""1"" Min=""0"" AnnoFormat=""DateShortTime"" UnitMajor=""0" & _
            ".125"" UnitMinor=""0.0625"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMi" & _
            "n=""True"" _onTop=""-1"" Compass=""South""><GridMajor /><GridMinor /></Axis><Axis Max" & _
            "=""1"" Min=""0"" UnitMajor=""0.2"" UnitMinor=""0.1"" AutoMajor=""True"" AutoMinor=""True" & _
            """ AutoMax=""True"" AutoMin=""True"" _onTop=""-1"" Compass=""West""><GridMajor /><GridM" & _
            "inor /></Axis><Axis Max=""0"" Min=""0"" UnitMajor=""0"" UnitMinor=""0"" AutoMajor=""True" & _
            """ AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" Compass=""East"" Visible=""Fals" & _
            "e""><GridMajor /><GridMinor /></Axis></Axes></Chart2DPropBag>"
        Me.myChart.Size = New System.Drawing.Size(504, 232)
        Me.myChart.TabIndex = 0
        '
        'panCCY
        '
        Me.panCCY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panCCY.Controls.Add(Me.btnEURJPY)
        Me.panCCY.Controls.Add(Me.btnUSDJPY)
        Me.panCCY.Controls.Add(Me.btnGBPUSD)
        Me.panCCY.Controls.Add(Me.btnEURUSD)
        Me.panCCY.Location = New System.Drawing.Point(64, 16)
        Me.panCCY.Name = "panCCY"
        Me.panCCY.Size = New System.Drawing.Size(102, 142)
        Me.panCCY.TabIndex = 16
        Me.panCCY.Visible = False
        '
        'btnEURJPY
        '
        Me.btnEURJPY.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.btnEURJPY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEURJPY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEURJPY.ForeColor = System.Drawing.Color.White
        Me.btnEURJPY.Location = New System.Drawing.Point(0, 105)
        Me.btnEURJPY.Name = "btnEURJPY"
        Me.btnEURJPY.Size = New System.Drawing.Size(100, 35)
        Me.btnEURJPY.TabIndex = 8
        Me.btnEURJPY.Text = "EURJPY"
        '
        'btnUSDJPY
        '
        Me.btnUSDJPY.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.btnUSDJPY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUSDJPY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnUSDJPY.ForeColor = System.Drawing.Color.White
        Me.btnUSDJPY.Location = New System.Drawing.Point(0, 70)
        Me.btnUSDJPY.Name = "btnUSDJPY"
        Me.btnUSDJPY.Size = New System.Drawing.Size(100, 35)
        Me.btnUSDJPY.TabIndex = 7
        Me.btnUSDJPY.Text = "USDJPY"
        '
        'btnGBPUSD
        '
        Me.btnGBPUSD.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.btnGBPUSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGBPUSD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGBPUSD.ForeColor = System.Drawing.Color.White
        Me.btnGBPUSD.Location = New System.Drawing.Point(0, 35)
        Me.btnGBPUSD.Name = "btnGBPUSD"
        Me.btnGBPUSD.Size = New System.Drawing.Size(100, 35)
        Me.btnGBPUSD.TabIndex = 6
        Me.btnGBPUSD.Text = "GBPUSD"
        '
        'btnEURUSD
        '
        Me.btnEURUSD.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.btnEURUSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEURUSD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEURUSD.ForeColor = System.Drawing.Color.White
        Me.btnEURUSD.Location = New System.Drawing.Point(0, 0)
        Me.btnEURUSD.Name = "btnEURUSD"
        Me.btnEURUSD.Size = New System.Drawing.Size(100, 35)
        Me.btnEURUSD.TabIndex = 5
        Me.btnEURUSD.Text = "EURUSD"
        '
        'panPeriods
        '
        Me.panPeriods.BackColor = System.Drawing.Color.LightGray
        Me.panPeriods.Controls.Add(Me.PanelFXPeriod)
        Me.panPeriods.Controls.Add(Me.lblPeriod)
        Me.panPeriods.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panPeriods.Location = New System.Drawing.Point(620, 10)
        Me.panPeriods.Name = "panPeriods"
        Me.panPeriods.Size = New System.Drawing.Size(126, 92)
        Me.panPeriods.TabIndex = 19
        '
        'PanelFXPeriod
        '
        Me.PanelFXPeriod.BackColor = System.Drawing.Color.White
        Me.PanelFXPeriod.BackgroundColor = System.Drawing.Color.Empty
        Me.PanelFXPeriod.BorderColor = System.Drawing.Color.Black
        Me.PanelFXPeriod.Controls.Add(Me.optMonth)
        Me.PanelFXPeriod.Controls.Add(Me.optWeek)
        Me.PanelFXPeriod.Controls.Add(Me.optDay)
        Me.PanelFXPeriod.Controls.Add(Me.optHour)
        Me.PanelFXPeriod.Location = New System.Drawing.Point(5, 36)
        Me.PanelFXPeriod.Name = "PanelFXPeriod"
        Me.PanelFXPeriod.Size = New System.Drawing.Size(114, 54)
        Me.PanelFXPeriod.TabIndex = 23
        '
        'optMonth
        '
        Me.optMonth.BackColor = System.Drawing.Color.DarkGray
        Me.optMonth.Checked = False
        Me.optMonth.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optMonth.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optMonth.CheckedStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optMonth.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optMonth.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optMonth.ForeColor = System.Drawing.Color.White
        Me.optMonth.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.optMonth.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.optMonth.HoverStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optMonth.HoverStyle.FontColor = System.Drawing.Color.White
        Me.optMonth.Location = New System.Drawing.Point(57, 27)
        Me.optMonth.Name = "optMonth"
        Me.optMonth.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.optMonth.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optMonth.NormalStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optMonth.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optMonth.Size = New System.Drawing.Size(56, 26)
        Me.optMonth.TabIndex = 3
        Me.optMonth.Text = "Month"
        '
        'optWeek
        '
        Me.optWeek.BackColor = System.Drawing.Color.DarkGray
        Me.optWeek.Checked = False
        Me.optWeek.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optWeek.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optWeek.CheckedStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optWeek.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optWeek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optWeek.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optWeek.ForeColor = System.Drawing.Color.White
        Me.optWeek.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.optWeek.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.optWeek.HoverStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optWeek.HoverStyle.FontColor = System.Drawing.Color.White
        Me.optWeek.Location = New System.Drawing.Point(1, 27)
        Me.optWeek.Name = "optWeek"
        Me.optWeek.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.optWeek.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optWeek.NormalStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optWeek.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optWeek.Size = New System.Drawing.Size(56, 26)
        Me.optWeek.TabIndex = 2
        Me.optWeek.Text = "Week"
        '
        'optDay
        '
        Me.optDay.BackColor = System.Drawing.Color.DarkGray
        Me.optDay.Checked = False
        Me.optDay.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optDay.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optDay.CheckedStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optDay.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optDay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optDay.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optDay.ForeColor = System.Drawing.Color.White
        Me.optDay.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.optDay.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.optDay.HoverStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optDay.HoverStyle.FontColor = System.Drawing.Color.White
        Me.optDay.Location = New System.Drawing.Point(57, 1)
        Me.optDay.Name = "optDay"
        Me.optDay.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.optDay.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optDay.NormalStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optDay.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optDay.Size = New System.Drawing.Size(56, 26)
        Me.optDay.TabIndex = 1
        Me.optDay.Text = "Day"
        '
        'optHour
        '
        Me.optHour.BackColor = System.Drawing.Color.DarkGray
        Me.optHour.Checked = False
        Me.optHour.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optHour.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optHour.CheckedStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optHour.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optHour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optHour.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optHour.ForeColor = System.Drawing.Color.White
        Me.optHour.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.optHour.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.optHour.HoverStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optHour.HoverStyle.FontColor = System.Drawing.Color.White
        Me.optHour.Location = New System.Drawing.Point(1, 1)
        Me.optHour.Name = "optHour"
        Me.optHour.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.optHour.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optHour.NormalStyle.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.optHour.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optHour.Size = New System.Drawing.Size(56, 26)
        Me.optHour.TabIndex = 0
        Me.optHour.Text = "Hour"
        '
        'lblPeriod
        '
        Me.lblPeriod.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblPeriod.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPeriod.Location = New System.Drawing.Point(3, 4)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(120, 24)
        Me.lblPeriod.TabIndex = 19
        Me.lblPeriod.Text = "Period"
        Me.lblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTrades
        '
        Me.btnTrades.BackColor = System.Drawing.Color.FromArgb(CType(204, Byte), CType(214, Byte), CType(214, Byte))
        Me.btnTrades.Enabled = False
        Me.btnTrades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTrades.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnTrades.ForeColor = System.Drawing.Color.Black
        Me.btnTrades.Location = New System.Drawing.Point(504, 160)
        Me.btnTrades.Name = "btnTrades"
        Me.btnTrades.Size = New System.Drawing.Size(100, 35)
        Me.btnTrades.TabIndex = 20
        Me.btnTrades.Text = "Trade History"
        Me.btnTrades.Visible = False
        '
        'panAverage
        '
        Me.panAverage.BackColor = System.Drawing.Color.LightGray
        Me.panAverage.Controls.Add(Me.panelFXAverage)
        Me.panAverage.Controls.Add(Me.lblAverage)
        Me.panAverage.Location = New System.Drawing.Point(620, 106)
        Me.panAverage.Name = "panAverage"
        Me.panAverage.Size = New System.Drawing.Size(126, 90)
        Me.panAverage.TabIndex = 21
        '
        'panelFXAverage
        '
        Me.panelFXAverage.BackColor = System.Drawing.Color.White
        Me.panelFXAverage.BackgroundColor = System.Drawing.Color.Empty
        Me.panelFXAverage.BorderColor = System.Drawing.Color.Black
        Me.panelFXAverage.Controls.Add(Me.opt120)
        Me.panelFXAverage.Controls.Add(Me.opt60)
        Me.panelFXAverage.Controls.Add(Me.opt30)
        Me.panelFXAverage.Controls.Add(Me.opt10)
        Me.panelFXAverage.Location = New System.Drawing.Point(5, 34)
        Me.panelFXAverage.Name = "panelFXAverage"
        Me.panelFXAverage.Size = New System.Drawing.Size(114, 53)
        Me.panelFXAverage.TabIndex = 25
        '
        'opt120
        '
        Me.opt120.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt120.Checked = False
        Me.opt120.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt120.CheckedStyle.BorderColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt120.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt120.CheckedStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.opt120.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt120.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt120.ForeColor = System.Drawing.Color.White
        Me.opt120.HoverStyle.BackColor = System.Drawing.SystemColors.Control
        Me.opt120.HoverStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.opt120.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt120.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.opt120.Location = New System.Drawing.Point(57, 26)
        Me.opt120.Name = "opt120"
        Me.opt120.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt120.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.opt120.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt120.NormalStyle.FontColor = System.Drawing.Color.White
        Me.opt120.Size = New System.Drawing.Size(56, 26)
        Me.opt120.TabIndex = 3
        Me.opt120.Text = "120"
        '
        'opt60
        '
        Me.opt60.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt60.Checked = False
        Me.opt60.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt60.CheckedStyle.BorderColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt60.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt60.CheckedStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.opt60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt60.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt60.ForeColor = System.Drawing.Color.White
        Me.opt60.HoverStyle.BackColor = System.Drawing.SystemColors.Control
        Me.opt60.HoverStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.opt60.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt60.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.opt60.Location = New System.Drawing.Point(1, 26)
        Me.opt60.Name = "opt60"
        Me.opt60.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt60.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.opt60.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt60.NormalStyle.FontColor = System.Drawing.Color.White
        Me.opt60.Size = New System.Drawing.Size(56, 26)
        Me.opt60.TabIndex = 2
        Me.opt60.Text = "60"
        '
        'opt30
        '
        Me.opt30.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt30.Checked = False
        Me.opt30.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt30.CheckedStyle.BorderColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt30.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt30.CheckedStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.opt30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt30.ForeColor = System.Drawing.Color.White
        Me.opt30.HoverStyle.BackColor = System.Drawing.SystemColors.Control
        Me.opt30.HoverStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.opt30.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt30.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.opt30.Location = New System.Drawing.Point(57, 1)
        Me.opt30.Name = "opt30"
        Me.opt30.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt30.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.opt30.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt30.NormalStyle.FontColor = System.Drawing.Color.White
        Me.opt30.Size = New System.Drawing.Size(56, 26)
        Me.opt30.TabIndex = 1
        Me.opt30.Text = "30"
        '
        'opt10
        '
        Me.opt10.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt10.Checked = False
        Me.opt10.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt10.CheckedStyle.BorderColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.opt10.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt10.CheckedStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.opt10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt10.ForeColor = System.Drawing.Color.White
        Me.opt10.HoverStyle.BackColor = System.Drawing.SystemColors.Control
        Me.opt10.HoverStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.opt10.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt10.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.opt10.Location = New System.Drawing.Point(1, 1)
        Me.opt10.Name = "opt10"
        Me.opt10.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.opt10.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.opt10.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.opt10.NormalStyle.FontColor = System.Drawing.Color.White
        Me.opt10.Size = New System.Drawing.Size(56, 26)
        Me.opt10.TabIndex = 0
        Me.opt10.Text = "10"
        '
        'lblAverage
        '
        Me.lblAverage.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAverage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblAverage.Location = New System.Drawing.Point(3, 4)
        Me.lblAverage.Name = "lblAverage"
        Me.lblAverage.Size = New System.Drawing.Size(120, 24)
        Me.lblAverage.TabIndex = 19
        Me.lblAverage.Text = "Average"
        Me.lblAverage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelFXCCY
        '
        Me.panelFXCCY.BackColor = System.Drawing.Color.White
        Me.panelFXCCY.BackgroundColor = System.Drawing.Color.Empty
        Me.panelFXCCY.BorderColor = System.Drawing.Color.Black
        Me.panelFXCCY.Controls.Add(Me.optEURJPY)
        Me.panelFXCCY.Controls.Add(Me.optUSDJPY)
        Me.panelFXCCY.Controls.Add(Me.optGBPUSD)
        Me.panelFXCCY.Controls.Add(Me.optEURUSD)
        Me.panelFXCCY.Location = New System.Drawing.Point(503, 10)
        Me.panelFXCCY.Name = "panelFXCCY"
        Me.panelFXCCY.Size = New System.Drawing.Size(102, 139)
        Me.panelFXCCY.TabIndex = 22
        '
        'optEURJPY
        '
        Me.optEURJPY.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optEURJPY.Checked = False
        Me.optEURJPY.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.optEURJPY.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optEURJPY.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURJPY.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optEURJPY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optEURJPY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURJPY.ForeColor = System.Drawing.Color.White
        Me.optEURJPY.HoverStyle.BackColor = System.Drawing.Color.White
        Me.optEURJPY.HoverStyle.BorderColor = System.Drawing.Color.White
        Me.optEURJPY.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURJPY.HoverStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optEURJPY.Location = New System.Drawing.Point(1, 103)
        Me.optEURJPY.Name = "optEURJPY"
        Me.optEURJPY.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optEURJPY.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optEURJPY.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURJPY.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optEURJPY.Size = New System.Drawing.Size(100, 35)
        Me.optEURJPY.TabIndex = 111
        Me.optEURJPY.Text = "EURJPY"
        '
        'optUSDJPY
        '
        Me.optUSDJPY.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optUSDJPY.Checked = False
        Me.optUSDJPY.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.optUSDJPY.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optUSDJPY.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optUSDJPY.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optUSDJPY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optUSDJPY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optUSDJPY.ForeColor = System.Drawing.Color.White
        Me.optUSDJPY.HoverStyle.BackColor = System.Drawing.Color.White
        Me.optUSDJPY.HoverStyle.BorderColor = System.Drawing.Color.White
        Me.optUSDJPY.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optUSDJPY.HoverStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optUSDJPY.Location = New System.Drawing.Point(1, 69)
        Me.optUSDJPY.Name = "optUSDJPY"
        Me.optUSDJPY.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optUSDJPY.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optUSDJPY.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optUSDJPY.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optUSDJPY.Size = New System.Drawing.Size(100, 35)
        Me.optUSDJPY.TabIndex = 110
        Me.optUSDJPY.Text = "USDJPY"
        '
        'optGBPUSD
        '
        Me.optGBPUSD.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optGBPUSD.Checked = False
        Me.optGBPUSD.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.optGBPUSD.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optGBPUSD.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optGBPUSD.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optGBPUSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optGBPUSD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optGBPUSD.ForeColor = System.Drawing.Color.White
        Me.optGBPUSD.HoverStyle.BackColor = System.Drawing.Color.White
        Me.optGBPUSD.HoverStyle.BorderColor = System.Drawing.Color.White
        Me.optGBPUSD.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optGBPUSD.HoverStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optGBPUSD.Location = New System.Drawing.Point(1, 35)
        Me.optGBPUSD.Name = "optGBPUSD"
        Me.optGBPUSD.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optGBPUSD.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optGBPUSD.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optGBPUSD.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optGBPUSD.Size = New System.Drawing.Size(100, 35)
        Me.optGBPUSD.TabIndex = 109
        Me.optGBPUSD.Text = "GBPUSD"
        '
        'optEURUSD
        '
        Me.optEURUSD.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optEURUSD.Checked = False
        Me.optEURUSD.CheckedStyle.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.optEURUSD.CheckedStyle.BorderColor = System.Drawing.Color.White
        Me.optEURUSD.CheckedStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURUSD.CheckedStyle.FontColor = System.Drawing.Color.White
        Me.optEURUSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optEURUSD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURUSD.ForeColor = System.Drawing.Color.White
        Me.optEURUSD.HoverStyle.BackColor = System.Drawing.Color.White
        Me.optEURUSD.HoverStyle.BorderColor = System.Drawing.Color.White
        Me.optEURUSD.HoverStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURUSD.HoverStyle.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optEURUSD.Location = New System.Drawing.Point(1, 1)
        Me.optEURUSD.Name = "optEURUSD"
        Me.optEURUSD.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.optEURUSD.NormalStyle.BorderColor = System.Drawing.Color.White
        Me.optEURUSD.NormalStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.optEURUSD.NormalStyle.FontColor = System.Drawing.Color.White
        Me.optEURUSD.Size = New System.Drawing.Size(100, 35)
        Me.optEURUSD.TabIndex = 108
        Me.optEURUSD.Text = "EURUSD"
        '
        'panPeriod
        '
        Me.panPeriod.BackColor = System.Drawing.Color.White
        Me.panPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPeriod.Controls.Add(Me.btnMonth)
        Me.panPeriod.Controls.Add(Me.btnWeek)
        Me.panPeriod.Controls.Add(Me.btnDay)
        Me.panPeriod.Controls.Add(Me.btnHour)
        Me.panPeriod.Location = New System.Drawing.Point(192, 80)
        Me.panPeriod.Name = "panPeriod"
        Me.panPeriod.Size = New System.Drawing.Size(115, 52)
        Me.panPeriod.TabIndex = 23
        Me.panPeriod.Visible = False
        '
        'btnMonth
        '
        Me.btnMonth.BackColor = System.Drawing.Color.DarkGray
        Me.btnMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMonth.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnMonth.ForeColor = System.Drawing.Color.White
        Me.btnMonth.Location = New System.Drawing.Point(56, 24)
        Me.btnMonth.Name = "btnMonth"
        Me.btnMonth.Size = New System.Drawing.Size(57, 26)
        Me.btnMonth.TabIndex = 8
        Me.btnMonth.Text = "Month"
        '
        'btnWeek
        '
        Me.btnWeek.BackColor = System.Drawing.Color.DarkGray
        Me.btnWeek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWeek.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnWeek.ForeColor = System.Drawing.Color.White
        Me.btnWeek.Location = New System.Drawing.Point(0, 24)
        Me.btnWeek.Name = "btnWeek"
        Me.btnWeek.Size = New System.Drawing.Size(56, 26)
        Me.btnWeek.TabIndex = 7
        Me.btnWeek.Text = "Week"
        '
        'btnDay
        '
        Me.btnDay.BackColor = System.Drawing.Color.DarkGray
        Me.btnDay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDay.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnDay.ForeColor = System.Drawing.Color.White
        Me.btnDay.Location = New System.Drawing.Point(56, 0)
        Me.btnDay.Name = "btnDay"
        Me.btnDay.Size = New System.Drawing.Size(57, 26)
        Me.btnDay.TabIndex = 6
        Me.btnDay.Text = "Day"
        '
        'btnHour
        '
        Me.btnHour.BackColor = System.Drawing.Color.DarkGray
        Me.btnHour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHour.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnHour.ForeColor = System.Drawing.Color.White
        Me.btnHour.Location = New System.Drawing.Point(0, 0)
        Me.btnHour.Name = "btnHour"
        Me.btnHour.Size = New System.Drawing.Size(56, 26)
        Me.btnHour.TabIndex = 5
        Me.btnHour.Text = "Hour"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnAvg120)
        Me.Panel3.Controls.Add(Me.btnAvg60)
        Me.Panel3.Controls.Add(Me.btnAvg30)
        Me.Panel3.Controls.Add(Me.btnAvg10)
        Me.Panel3.Location = New System.Drawing.Point(363, 78)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(115, 52)
        Me.Panel3.TabIndex = 25
        Me.Panel3.Visible = False
        '
        'btnAvg120
        '
        Me.btnAvg120.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.btnAvg120.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvg120.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvg120.ForeColor = System.Drawing.Color.White
        Me.btnAvg120.Location = New System.Drawing.Point(56, 24)
        Me.btnAvg120.Name = "btnAvg120"
        Me.btnAvg120.Size = New System.Drawing.Size(57, 26)
        Me.btnAvg120.TabIndex = 8
        Me.btnAvg120.Text = "120"
        '
        'btnAvg60
        '
        Me.btnAvg60.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.btnAvg60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvg60.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvg60.ForeColor = System.Drawing.Color.White
        Me.btnAvg60.Location = New System.Drawing.Point(0, 24)
        Me.btnAvg60.Name = "btnAvg60"
        Me.btnAvg60.Size = New System.Drawing.Size(56, 26)
        Me.btnAvg60.TabIndex = 7
        Me.btnAvg60.Text = "60"
        '
        'btnAvg30
        '
        Me.btnAvg30.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.btnAvg30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvg30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvg30.ForeColor = System.Drawing.Color.White
        Me.btnAvg30.Location = New System.Drawing.Point(56, 0)
        Me.btnAvg30.Name = "btnAvg30"
        Me.btnAvg30.Size = New System.Drawing.Size(57, 26)
        Me.btnAvg30.TabIndex = 6
        Me.btnAvg30.Text = "30"
        '
        'btnAvg10
        '
        Me.btnAvg10.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.btnAvg10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvg10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAvg10.ForeColor = System.Drawing.Color.White
        Me.btnAvg10.Location = New System.Drawing.Point(0, 0)
        Me.btnAvg10.Name = "btnAvg10"
        Me.btnAvg10.Size = New System.Drawing.Size(56, 26)
        Me.btnAvg10.TabIndex = 5
        Me.btnAvg10.Text = "10"
        '
        'CCYChart
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.panPeriod)
        Me.Controls.Add(Me.panelFXCCY)
        Me.Controls.Add(Me.panAverage)
        Me.Controls.Add(Me.btnTrades)
        Me.Controls.Add(Me.panPeriods)
        Me.Controls.Add(Me.panCCY)
        Me.Controls.Add(Me.myChart)
        Me.Name = "CCYChart"
        Me.Size = New System.Drawing.Size(760, 208)
        CType(Me.myChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCCY.ResumeLayout(False)
        Me.panPeriods.ResumeLayout(False)
        Me.PanelFXPeriod.ResumeLayout(False)
        Me.panAverage.ResumeLayout(False)
        Me.panelFXAverage.ResumeLayout(False)
        Me.panelFXCCY.ResumeLayout(False)
        Me.panPeriod.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
