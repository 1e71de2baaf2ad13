Partial Public Class TradeClientConsole_base
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TradeClientConsole_base))
        Me.AccountPanel = New System.Windows.Forms.Panel
        Me.lblMaxTrade = New System.Windows.Forms.Label
        Me.lblEquity = New System.Windows.Forms.Label
        Me.lblOpenPL = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.lblAccountNo = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnBottomRight = New FXClientControls.ButtonFXFlat
        Me.btnBottomLeft = New FXClientControls.ButtonFXFlat
        Me.btnTopRight = New FXClientControls.ButtonFXFlat
        Me.btnTopLeft = New FXClientControls.ButtonFXFlat
        Me.myTabs = New System.Windows.Forms.TabControl
        Me.tabOrders = New System.Windows.Forms.TabPage
        Me.OrderGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tabClosed = New System.Windows.Forms.TabPage
        Me.ClosedOrderGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tabTradeHistory = New System.Windows.Forms.TabPage
        Me.TradeHistoryChart = New C1.Win.C1Chart.C1Chart
        Me.tabChart = New System.Windows.Forms.TabPage
        Me.FXChart = New FXClientControls.CCYChart
        Me.tabAgent = New System.Windows.Forms.TabPage
        Me.grdAgentCommission = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.mnuTop = New System.Windows.Forms.MainMenu
        Me.mnuMain = New System.Windows.Forms.MenuItem
        Me.mnuMainLogin = New System.Windows.Forms.MenuItem
        Me.mnuMainLogout = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuMainExit = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.TradeControl1 = New FXClientControls.CCYTradeControl
        Me.TradeControl2 = New FXClientControls.CCYTradeControl
        Me.TradeControl4 = New FXClientControls.CCYTradeControl
        Me.TradeControl3 = New FXClientControls.CCYTradeControl
        Me.myTicker = New FXClientControls.Ticker
        Me.AccountPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.myTabs.SuspendLayout()
        Me.tabOrders.SuspendLayout()
        CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabClosed.SuspendLayout()
        CType(Me.ClosedOrderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTradeHistory.SuspendLayout()
        CType(Me.TradeHistoryChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChart.SuspendLayout()
        Me.tabAgent.SuspendLayout()
        CType(Me.grdAgentCommission, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AccountPanel
        '
        Me.AccountPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AccountPanel.Controls.Add(Me.lblMaxTrade)
        Me.AccountPanel.Controls.Add(Me.lblEquity)
        Me.AccountPanel.Controls.Add(Me.lblOpenPL)
        Me.AccountPanel.Controls.Add(Me.lblBalance)
        Me.AccountPanel.Controls.Add(Me.lblAccountNo)
        Me.AccountPanel.Controls.Add(Me.Label6)
        Me.AccountPanel.Controls.Add(Me.Label5)
        Me.AccountPanel.Controls.Add(Me.Label4)
        Me.AccountPanel.Controls.Add(Me.Label3)
        Me.AccountPanel.Controls.Add(Me.Label2)
        Me.AccountPanel.Controls.Add(Me.Label1)
        Me.AccountPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AccountPanel.Location = New System.Drawing.Point(11, 11)
        Me.AccountPanel.Name = "AccountPanel"
        Me.AccountPanel.Size = New System.Drawing.Size(205, 98)
        Me.AccountPanel.TabIndex = 1
        '
        'lblMaxTrade
        '
        Me.lblMaxTrade.BackColor = System.Drawing.Color.Black
        Me.lblMaxTrade.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxTrade.ForeColor = System.Drawing.Color.White
        Me.lblMaxTrade.Location = New System.Drawing.Point(102, 77)
        Me.lblMaxTrade.Name = "lblMaxTrade"
        Me.lblMaxTrade.Size = New System.Drawing.Size(100, 18)
        Me.lblMaxTrade.TabIndex = 10
        Me.lblMaxTrade.Text = "Max Trade"
        Me.lblMaxTrade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEquity
        '
        Me.lblEquity.BackColor = System.Drawing.Color.Teal
        Me.lblEquity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEquity.ForeColor = System.Drawing.Color.White
        Me.lblEquity.Location = New System.Drawing.Point(102, 58)
        Me.lblEquity.Name = "lblEquity"
        Me.lblEquity.Size = New System.Drawing.Size(100, 18)
        Me.lblEquity.TabIndex = 9
        Me.lblEquity.Text = "Equity"
        Me.lblEquity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpenPL
        '
        Me.lblOpenPL.BackColor = System.Drawing.Color.Black
        Me.lblOpenPL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenPL.ForeColor = System.Drawing.Color.White
        Me.lblOpenPL.Location = New System.Drawing.Point(102, 39)
        Me.lblOpenPL.Name = "lblOpenPL"
        Me.lblOpenPL.Size = New System.Drawing.Size(100, 18)
        Me.lblOpenPL.TabIndex = 8
        Me.lblOpenPL.Text = "Open PL"
        Me.lblOpenPL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Teal
        Me.lblBalance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.White
        Me.lblBalance.Location = New System.Drawing.Point(102, 20)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(100, 18)
        Me.lblBalance.TabIndex = 7
        Me.lblBalance.Text = "Balance"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccountNo
        '
        Me.lblAccountNo.BackColor = System.Drawing.Color.Black
        Me.lblAccountNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountNo.ForeColor = System.Drawing.Color.White
        Me.lblAccountNo.Location = New System.Drawing.Point(102, 1)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(100, 18)
        Me.lblAccountNo.TabIndex = 6
        Me.lblAccountNo.Text = "Account"
        Me.lblAccountNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(1, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 18)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Max Pip Value"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Teal
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(1, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Equity"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(1, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Open Profit"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Teal
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(1, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Balance"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Teal
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(22, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(2, 0)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Account"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnBottomRight)
        Me.Panel1.Controls.Add(Me.btnBottomLeft)
        Me.Panel1.Controls.Add(Me.btnTopRight)
        Me.Panel1.Controls.Add(Me.btnTopLeft)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel1.Location = New System.Drawing.Point(11, 123)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(205, 51)
        Me.Panel1.TabIndex = 11
        '
        'btnBottomRight
        '
        Me.btnBottomRight.BackColor = System.Drawing.Color.DarkGray
        Me.btnBottomRight.Checked = False
        Me.btnBottomRight.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnBottomRight.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnBottomRight.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomRight.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnBottomRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBottomRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomRight.ForeColor = System.Drawing.Color.White
        Me.btnBottomRight.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.btnBottomRight.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.btnBottomRight.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomRight.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnBottomRight.Location = New System.Drawing.Point(102, 25)
        Me.btnBottomRight.Name = "btnBottomRight"
        Me.btnBottomRight.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.btnBottomRight.NormalStyle.BorderColor = System.Drawing.Color.DarkGray
        Me.btnBottomRight.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomRight.NormalStyle.FontColor = System.Drawing.Color.White
        Me.btnBottomRight.Size = New System.Drawing.Size(100, 23)
        Me.btnBottomRight.TabIndex = 7
        Me.btnBottomRight.TabStop = False
        Me.btnBottomRight.Text = "Fund Account"
        '
        'btnBottomLeft
        '
        Me.btnBottomLeft.BackColor = System.Drawing.Color.DarkGray
        Me.btnBottomLeft.Checked = False
        Me.btnBottomLeft.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnBottomLeft.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnBottomLeft.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomLeft.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnBottomLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBottomLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomLeft.ForeColor = System.Drawing.Color.White
        Me.btnBottomLeft.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.btnBottomLeft.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.btnBottomLeft.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomLeft.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnBottomLeft.Location = New System.Drawing.Point(1, 25)
        Me.btnBottomLeft.Name = "btnBottomLeft"
        Me.btnBottomLeft.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.btnBottomLeft.NormalStyle.BorderColor = System.Drawing.Color.DarkGray
        Me.btnBottomLeft.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomLeft.NormalStyle.FontColor = System.Drawing.Color.White
        Me.btnBottomLeft.Size = New System.Drawing.Size(100, 23)
        Me.btnBottomLeft.TabIndex = 6
        Me.btnBottomLeft.TabStop = False
        Me.btnBottomLeft.Text = "Settlements"
        '
        'btnTopRight
        '
        Me.btnTopRight.BackColor = System.Drawing.Color.DarkGray
        Me.btnTopRight.Checked = False
        Me.btnTopRight.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnTopRight.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnTopRight.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopRight.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnTopRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTopRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopRight.ForeColor = System.Drawing.Color.White
        Me.btnTopRight.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.btnTopRight.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.btnTopRight.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopRight.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnTopRight.Location = New System.Drawing.Point(102, 1)
        Me.btnTopRight.Name = "btnTopRight"
        Me.btnTopRight.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.btnTopRight.NormalStyle.BorderColor = System.Drawing.Color.DarkGray
        Me.btnTopRight.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopRight.NormalStyle.FontColor = System.Drawing.Color.White
        Me.btnTopRight.Size = New System.Drawing.Size(100, 23)
        Me.btnTopRight.TabIndex = 5
        Me.btnTopRight.TabStop = False
        Me.btnTopRight.Text = "Password"
        '
        'btnTopLeft
        '
        Me.btnTopLeft.BackColor = System.Drawing.Color.DarkGray
        Me.btnTopLeft.Checked = False
        Me.btnTopLeft.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnTopLeft.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnTopLeft.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopLeft.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnTopLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTopLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopLeft.ForeColor = System.Drawing.Color.White
        Me.btnTopLeft.HoverStyle.BackColor = System.Drawing.Color.LightGray
        Me.btnTopLeft.HoverStyle.BorderColor = System.Drawing.Color.LightGray
        Me.btnTopLeft.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopLeft.HoverStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnTopLeft.Location = New System.Drawing.Point(1, 1)
        Me.btnTopLeft.Name = "btnTopLeft"
        Me.btnTopLeft.NormalStyle.BackColor = System.Drawing.Color.DarkGray
        Me.btnTopLeft.NormalStyle.BorderColor = System.Drawing.Color.DarkGray
        Me.btnTopLeft.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopLeft.NormalStyle.FontColor = System.Drawing.Color.White
        Me.btnTopLeft.Size = New System.Drawing.Size(100, 23)
        Me.btnTopLeft.TabIndex = 4
        Me.btnTopLeft.TabStop = False
        Me.btnTopLeft.Text = "Open Account"
        '
        'myTabs
        '
        Me.myTabs.Controls.Add(Me.tabOrders)
        Me.myTabs.Controls.Add(Me.tabClosed)
        Me.myTabs.Controls.Add(Me.tabTradeHistory)
        Me.myTabs.Controls.Add(Me.tabChart)
        Me.myTabs.Controls.Add(Me.tabAgent)
        Me.myTabs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myTabs.Location = New System.Drawing.Point(10, 191)
        Me.myTabs.Name = "myTabs"
        Me.myTabs.SelectedIndex = 0
        Me.myTabs.Size = New System.Drawing.Size(770, 257)
        Me.myTabs.TabIndex = 12
        '
        'tabOrders
        '
        Me.tabOrders.BackColor = System.Drawing.Color.White
        Me.tabOrders.Controls.Add(Me.OrderGrid)
        Me.tabOrders.Location = New System.Drawing.Point(4, 23)
        Me.tabOrders.Name = "tabOrders"
        Me.tabOrders.Size = New System.Drawing.Size(762, 230)
        Me.tabOrders.TabIndex = 0
        Me.tabOrders.Text = "Open Trades"
        '
        'OrderGrid
        '
        Me.OrderGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.OrderGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.OrderGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.OrderGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.OrderGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.OrderGrid.ColumnInfo = "17,0,0,0,0,90,Columns:0{Name:""cOrderObject"";Caption:""OrderObject"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Width:58;Name:""cStatus"";Caption:""Status"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Width:40;AllowSorting:False;Name:""cCloseBtn"";Caption:""Close"";AllowDragging:False;AllowResizing:False;AllowEditing:False;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Width:66;Name:""cCCY"";Caption:""CCY"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Width:25;Name:""cBS"";Caption:""BS"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "5{Width:56;Name:""cOpen"";Caption:""Open"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "6{Width:56;Name:""cClose"";Caption:""Current"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "7{Width:56;Name:""cMinExit"";Caption:""Min Exit"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "8{Width:56;Name:""cMaxExit"";Caption:""Max Exit"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "9{Width:53;Name:""cExpire"";Caption:""Expiry"";Visible:False;DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "10{Width:35;Name:""cSMS"";Caption:""SMS"";AllowEditing:False;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "11{Width:50;Name:""cPLPips"";Caption:""PL Pips"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "12{Width:65;Name:""cSize"";Caption:""Size"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "13{Width:50;Name:""cPL"";Caption:""Profit"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "14{Width:45;Name:""cPrm"";Caption:""Prm"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "15{Width:50;Name:""cResult"";Caption:""Net"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "16{Name:""cID"";Caption:""ID"";AllowEditing:False;DataType:System.Int32;TextAlign:LeftCenter;TextAlignFixed:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.OrderGrid.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.OrderGrid.ExtendLastCol = True
        Me.OrderGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.OrderGrid.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrderGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.OrderGrid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.OrderGrid.Location = New System.Drawing.Point(3, 3)
        Me.OrderGrid.Name = "OrderGrid"
        Me.OrderGrid.Rows.Count = 1
        Me.OrderGrid.Rows.DefaultSize = 18
        Me.OrderGrid.Rows.MaxSize = 17
        Me.OrderGrid.Rows.MinSize = 17
        Me.OrderGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.OrderGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.OrderGrid.ShowSort = False
        Me.OrderGrid.Size = New System.Drawing.Size(756, 223)
        Me.OrderGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;BackColor:219, 234, 234;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Alternate{Font:Verdana, 8.25pt;BackColor:204, 214, 214;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Fixed{BackColor:74, 148, 148;ForeColor:ControlLightLight;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Highlight{BackColor:Lime;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Focus{BackColor:Magenta;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Editor{BackColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.OrderGrid.TabIndex = 7
        '
        'tabClosed
        '
        Me.tabClosed.BackColor = System.Drawing.Color.White
        Me.tabClosed.Controls.Add(Me.ClosedOrderGrid)
        Me.tabClosed.Location = New System.Drawing.Point(4, 23)
        Me.tabClosed.Name = "tabClosed"
        Me.tabClosed.Size = New System.Drawing.Size(762, 230)
        Me.tabClosed.TabIndex = 1
        Me.tabClosed.Text = "Closed Trades"
        '
        'ClosedOrderGrid
        '
        Me.ClosedOrderGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.ClosedOrderGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.ClosedOrderGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ClosedOrderGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ClosedOrderGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.ClosedOrderGrid.ColumnInfo = "15,0,0,0,0,90,Columns:0{Name:""cOrderObject"";Caption:""OrderObject"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Width:58;Name:""cStatus"";Caption:""Status"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Width:66;Name:""cCCY"";Caption:""CCY"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Width:25;Name:""cBS"";Caption:""BS"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Width:56;Name:""cOpen"";Caption:""Open"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "5{Width:56;Name:""cClose"";Caption:""Close"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "6{Width:56;Name:""cOpenDT"";Caption:""Opened"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "7{Width:56;Name:""cCloseDT"";Caption:""Closed"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "8{Width:65;Name:""cSize"";Caption:""Size"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "9{Width:50;Name:""cProfit"";Caption:""Profit"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "10{Width:50;Name:""cPrm"";Caption:""Prm"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "11{Width:50;Name:""cResult"";Caption:""Net"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "12{Name:""cID"";Caption:""ID"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "13{Name:""cReason"";Caption:""Reason"";TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "14{Name:""cSortCol"";Visible:False;DataType:System.DateTime;Format:""d"";TextAlign:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.ClosedOrderGrid.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.ClosedOrderGrid.ExtendLastCol = True
        Me.ClosedOrderGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ClosedOrderGrid.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClosedOrderGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.ClosedOrderGrid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.ClosedOrderGrid.Location = New System.Drawing.Point(3, 3)
        Me.ClosedOrderGrid.Name = "ClosedOrderGrid"
        Me.ClosedOrderGrid.Rows.Count = 1
        Me.ClosedOrderGrid.Rows.DefaultSize = 18
        Me.ClosedOrderGrid.Rows.MaxSize = 17
        Me.ClosedOrderGrid.Rows.MinSize = 17
        Me.ClosedOrderGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ClosedOrderGrid.ShowSort = False
        Me.ClosedOrderGrid.Size = New System.Drawing.Size(756, 223)
        Me.ClosedOrderGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;BackColor:219, 234, 234;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Alternate{BackColor:204, 214, 214;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Fixed{BackColor:74, 148, 148;ForeColor:ControlLightLight;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Focus{BackColor:Transparent;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Editor{BackColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "CustomStyle1{ForeColor:Red;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.ClosedOrderGrid.TabIndex = 8
        '
        'tabTradeHistory
        '
        Me.tabTradeHistory.BackColor = System.Drawing.Color.White
        Me.tabTradeHistory.Controls.Add(Me.TradeHistoryChart)
        Me.tabTradeHistory.Location = New System.Drawing.Point(4, 23)
        Me.tabTradeHistory.Name = "tabTradeHistory"
        Me.tabTradeHistory.Size = New System.Drawing.Size(762, 230)
        Me.tabTradeHistory.TabIndex = 3
        Me.tabTradeHistory.Text = "History"
        '
        'TradeHistoryChart
        '
        Me.TradeHistoryChart.DataSource = Nothing
        Me.TradeHistoryChart.Location = New System.Drawing.Point(9, 7)
        Me.TradeHistoryChart.Name = "TradeHistoryChart"
        Me.TradeHistoryChart.PropBag = "<?xml version=""1.0""?><Chart2DPropBag Version=""""><StyleCollection>" & _
            "<NamedStyle Name=""PlotArea"" ParentName=""Area"" StyleData=""GradientStyle=None;Border=Solid,ControlText,1;BackColor2=;BackColor=Transparent;Opaque=True;HatchStyle=None;"" />" & _
            "<NamedStyle Name=""Legend"" ParentName=""Legend.default"" />" & _
            "<NamedStyle Name=""Footer"" ParentName=""Control"" StyleData=""Border=None,Transparent,1;"" />" & _
            "<NamedStyle Name=""Area"" ParentName=""Area.default"" />" & _
            "<NamedStyle Name=""Control"" ParentName=""Control.default"" StyleData=""ForeColor=ControlText;Border=Solid,Transparent,1;BackColor=White;Font=Arial, 8.25pt, style=Bold;"" />" & _
            "<NamedStyle Name=""AxisX"" ParentName=""Area"" StyleData=""Rotation=Rotate0;AlignHorz=Center;ForeColor=ControlText;Font=Arial, 8.25pt;AlignVert=Bottom;"" />" & _
            "<NamedStyle Name=""AxisY"" ParentName=""Area"" StyleData=""Rotation=Rotate270;AlignHorz=Near;ForeColor=ControlText;Font=Arial, 8.25pt;AlignVert=Center;"" />" & _
            "<NamedStyle Name=""LabelStyleDefault"" ParentName=""LabelStyleDefault.default"" />" & _
            "<NamedStyle Name=""Legend.default"" ParentName=""Control"" StyleData=""Border=None,Transparent,1;Wrap=False;AlignVert=Top;"" />" & _
            "<NamedStyle Name=""LabelStyleDefault.default"" ParentName=""Control"" StyleData=""Border=None,Transparent,1;BackColor=Transparent;"" />" & _
            "<NamedStyle Name=""Header"" ParentName=""Control"" StyleData=""Border=None,Transparent,1;"" />" & _
            "<NamedStyle Name=""Control.default"" ParentName="""" StyleData=""ForeColor=ControlText;Border=None,Transparent,1;BackColor=Control;"" />" & _
            "<NamedStyle Name=""AxisY2"" ParentName=""Area"" StyleData=""Rotation=Rotate90;AlignHorz=Far;AlignVert=Center;"" />" & _
            "<NamedStyle Name=""Area.default"" ParentName=""Control"" StyleData=""Border=None,Transparent,1;AlignVert=Top;"" />" & _
            "</StyleCollection><ChartGroupsCollection><ChartGroup Name=""Group1"" Use3D=""False""><DataSerializer DefaultSet=""True""><DataSeriesCollection><DataSeriesSerializer>" & _
            "<LineStyle Thickness=""2"" Color=""0, 127, 128"" /><SymbolStyle Color=""Teal"" Shape=""None"" /><SeriesLabel>series 0</SeriesLabel>" & _
            "<DataTypes>Single;Single;Double;Double;Double</DataTypes><DataFields>;;;;</DataFields><FillStyle /></DataSeriesSerializer></DataSeriesCollection></DataSerializer></ChartGroup>" & _
            "<ChartGroup Name=""Group2""><DataSerializer /></ChartGroup></ChartGroupsCollection>" & _
            "<Header Compass=""North"" Visible=""False"" /><Footer Compass=""South"" Visible=""False"" /><Legend Compass=""East"" Visible=""False"" /><ChartArea /><Axes>" & _
            "<Axis Max=""1"" Min=""0"" AnnoFormat=""DateShort"" UnitMajor=""1"" UnitMinor=""0.5"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" _onTop=""-1"" Compass=""South"">" & _
            "<GridMajor Spacing=""2"" /><GridMinor Spacing=""1"" /></Axis>" & _
            "<Axis Max=""1"" Min=""0"" UnitMajor=""0.2"" UnitMinor=""0.1"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" _onTop=""-1"" Compass=""West"">" & _
            "<GridMajor Visible=""True"" Spacing=""0.2""><Pattern>Solid</Pattern></GridMajor><GridMinor Spacing=""0.5"" /></Axis>" & _
            "<Axis Max=""0"" Min=""0"" UnitMajor=""0"" UnitMinor=""0"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" Compass=""East"">" & _
            "<GridMajor /><GridMinor /></Axis></Axes></Chart2DPropBag>"
        Me.TradeHistoryChart.Size = New System.Drawing.Size(731, 219)
        Me.TradeHistoryChart.TabIndex = 0
        '
        'tabChart
        '
        Me.tabChart.BackColor = System.Drawing.Color.White
        Me.tabChart.Controls.Add(Me.FXChart)
        Me.tabChart.Location = New System.Drawing.Point(4, 23)
        Me.tabChart.Name = "tabChart"
        Me.tabChart.Size = New System.Drawing.Size(762, 230)
        Me.tabChart.TabIndex = 2
        Me.tabChart.Text = "Chart"
        '
        'FXChart
        '
        Me.FXChart.AverageBackDefaultColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.FXChart.AverageBackSelectedColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.FXChart.AverageChecked.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.FXChart.AverageChecked.BorderColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.FXChart.AverageChecked.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.AverageChecked.FontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.AverageForeDefaultColor = System.Drawing.Color.White
        Me.FXChart.AverageForeSelectedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.AverageFrameBorderColor = System.Drawing.Color.Black
        Me.FXChart.AverageHover.BackColor = System.Drawing.Color.White
        Me.FXChart.AverageHover.BorderColor = System.Drawing.Color.White
        Me.FXChart.AverageHover.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.AverageHover.FontColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.FXChart.AverageNormal.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.FXChart.AverageNormal.BorderColor = System.Drawing.Color.White
        Me.FXChart.AverageNormal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.AverageNormal.FontColor = System.Drawing.Color.White
        Me.FXChart.BackColor = System.Drawing.Color.White
        Me.FXChart.CCYBackDefaultColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.CCYBackSelectedColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.FXChart.CCYChecked.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.FXChart.CCYChecked.BorderColor = System.Drawing.Color.White
        Me.FXChart.CCYChecked.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.CCYChecked.FontColor = System.Drawing.Color.White
        Me.FXChart.CCYForeDefaultColor = System.Drawing.Color.White
        Me.FXChart.CCYForeSelectedColor = System.Drawing.Color.White
        Me.FXChart.CCYFrameBorderColor = System.Drawing.Color.Black
        Me.FXChart.CCYHover.BackColor = System.Drawing.Color.White
        Me.FXChart.CCYHover.BorderColor = System.Drawing.Color.White
        Me.FXChart.CCYHover.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.CCYHover.FontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.CCYNormal.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.CCYNormal.BorderColor = System.Drawing.Color.White
        Me.FXChart.CCYNormal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.CCYNormal.FontColor = System.Drawing.Color.White
        Me.FXChart.CCYPanel_BackColor = System.Drawing.Color.White
        Me.FXChart.ChartAveragelineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.ChartLineColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.FXChart.Location = New System.Drawing.Point(0, 6)
        Me.FXChart.Name = "FXChart"
        Me.FXChart.PeriodBackDefaultColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.FXChart.PeriodBackSelectedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.PeriodChecked.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FXChart.PeriodChecked.BorderColor = System.Drawing.Color.White
        Me.FXChart.PeriodChecked.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.PeriodChecked.FontColor = System.Drawing.Color.White
        Me.FXChart.PeriodForeDefaultColor = System.Drawing.Color.White
        Me.FXChart.PeriodForeSelectedColor = System.Drawing.Color.White
        Me.FXChart.PeriodFrameBorderColor = System.Drawing.Color.Black
        Me.FXChart.PeriodHover.BackColor = System.Drawing.Color.Gray
        Me.FXChart.PeriodHover.BorderColor = System.Drawing.Color.Gray
        Me.FXChart.PeriodHover.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.PeriodHover.FontColor = System.Drawing.Color.White
        Me.FXChart.PeriodNormal.BackColor = System.Drawing.Color.DarkGray
        Me.FXChart.PeriodNormal.BorderColor = System.Drawing.Color.White
        Me.FXChart.PeriodNormal.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.PeriodNormal.FontColor = System.Drawing.Color.White
        Me.FXChart.Size = New System.Drawing.Size(786, 227)
        Me.FXChart.TabIndex = 0
        '
        'tabAgent
        '
        Me.tabAgent.Controls.Add(Me.grdAgentCommission)
        Me.tabAgent.Location = New System.Drawing.Point(4, 23)
        Me.tabAgent.Name = "tabAgent"
        Me.tabAgent.Size = New System.Drawing.Size(762, 230)
        Me.tabAgent.TabIndex = 4
        Me.tabAgent.Text = "Agent"
        '
        'grdAgentCommission
        '
        Me.grdAgentCommission.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.grdAgentCommission.ColumnInfo = "11,0,0,0,0,85,Columns:0{Caption:""Date"";AllowMerging:True;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Width:55;Caption:""Agent"";AllowMerging:True;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Width:150;Caption:""Name"";AllowMerging:True;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Width:55;Caption:""Trader"";AllowMerging:True;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Width:150;Caption:""Name"";AllowMerging:True;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "5{Width:42;Caption:""Country"";AllowMerging:True;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "6{Width:40;Caption:""Trades"";AllowMerging:True;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "7{Width:40;Caption:""Trades"";AllowMerging:True;DataType:System.Decimal;Format:""0.0"";TextAlign:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "8{Width:40;Caption:""Commissions"";AllowMerging:True;Format:""0.00"";}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "9{Width:40;Caption:""Commissions"";AllowMerging:True;Format:""0.00"";}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "10{Width:40;Caption:""Commissions"";AllowMerging:True;DataType:System.Decimal;Format:""0.00"";TextAlign:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdAgentCommission.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAgentCommission.Location = New System.Drawing.Point(3, 4)
        Me.grdAgentCommission.Name = "grdAgentCommission"
        Me.grdAgentCommission.Rows.Count = 2
        Me.grdAgentCommission.Rows.DefaultSize = 17
        Me.grdAgentCommission.Rows.Fixed = 2
        Me.grdAgentCommission.Size = New System.Drawing.Size(756, 223)
        Me.grdAgentCommission.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Arial, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Fixed{Font:Arial, 8.25pt;BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal0{BackColor:Silver;ForeColor:Black;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal1{BackColor:Control;ForeColor:Black;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal2{BackColor:White;ForeColor:Black;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.grdAgentCommission.TabIndex = 1
        Me.grdAgentCommission.Tree.Column = 0
        Me.grdAgentCommission.Tree.LineColor = System.Drawing.Color.Black
        Me.grdAgentCommission.Tree.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.grdAgentCommission.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Complete
        '
        'mnuTop
        '
        Me.mnuTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMain, Me.MenuItem1})
        '
        'mnuMain
        '
        Me.mnuMain.Enabled = False
        Me.mnuMain.Index = 0
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainLogin, Me.mnuMainLogout, Me.MenuItem4, Me.mnuMainExit})
        Me.mnuMain.Text = "Main"
        Me.mnuMain.Visible = False
        '
        'mnuMainLogin
        '
        Me.mnuMainLogin.Index = 0
        Me.mnuMainLogin.Text = "Login"
        '
        'mnuMainLogout
        '
        Me.mnuMainLogout.Enabled = False
        Me.mnuMainLogout.Index = 1
        Me.mnuMainLogout.Text = "Logout"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'mnuMainExit
        '
        Me.mnuMainExit.Index = 3
        Me.mnuMainExit.Text = "Exit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem3, Me.MenuItem5})
        Me.MenuItem1.Text = "Test"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "OpenOrders"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "ClosedOrders"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Text = "AccountInfo"
        '
        'TradeControl1
        '
        Me.TradeControl1.BackColor = System.Drawing.Color.White
        Me.TradeControl1.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.TradeControl1.BuyBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl1.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl1.BuyBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl1.BuyBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl1.BuyBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl1.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl1.BuyFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl1.CCY = 0
        Me.TradeControl1.CCYPanel_BackColor = System.Drawing.Color.White
        Me.TradeControl1.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.TradeControl1.CCYTitle_ForeColor = System.Drawing.Color.Black
        Me.TradeControl1.CCYTitleDelemitter = ""
        Me.TradeControl1.DownBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl1.DownBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl1.DownBtn_Image = CType(resources.GetObject("TradeControl1.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl1.Location = New System.Drawing.Point(241, 11)
        Me.TradeControl1.Name = "TradeControl1"
        Me.TradeControl1.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.TradeControl1.SellBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl1.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl1.SellBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl1.SellBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl1.SellBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl1.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl1.SellFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl1.Size = New System.Drawing.Size(124, 164)
        Me.TradeControl1.SizeMode = FXClientControls.TradeSizeMode.PipValue
        Me.TradeControl1.SizeTitle = "PIP VALUE"
        Me.TradeControl1.TabIndex = 18
        Me.TradeControl1.Title = "EURUSD"
        Me.TradeControl1.TradeCurrencySymbol = ""
        Me.TradeControl1.TradeSizePanel_BackColor = System.Drawing.Color.White
        Me.TradeControl1.TradingEnabled = False
        Me.TradeControl1.UpBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl1.UpBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl1.UpBtn_Image = CType(resources.GetObject("TradeControl1.UpBtn_Image"), System.Drawing.Image)
        '
        'TradeControl2
        '
        Me.TradeControl2.BackColor = System.Drawing.Color.White
        Me.TradeControl2.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.TradeControl2.BuyBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl2.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl2.BuyBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl2.BuyBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl2.BuyBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl2.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl2.BuyFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl2.CCY = 1
        Me.TradeControl2.CCYPanel_BackColor = System.Drawing.Color.White
        Me.TradeControl2.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.TradeControl2.CCYTitle_ForeColor = System.Drawing.Color.Black
        Me.TradeControl2.CCYTitleDelemitter = ""
        Me.TradeControl2.DownBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl2.DownBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl2.DownBtn_Image = CType(resources.GetObject("TradeControl2.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl2.Location = New System.Drawing.Point(382, 11)
        Me.TradeControl2.Name = "TradeControl2"
        Me.TradeControl2.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.TradeControl2.SellBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl2.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl2.SellBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl2.SellBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl2.SellBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl2.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl2.SellFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl2.Size = New System.Drawing.Size(124, 164)
        Me.TradeControl2.SizeMode = FXClientControls.TradeSizeMode.PipValue
        Me.TradeControl2.SizeTitle = "PIP VALUE"
        Me.TradeControl2.TabIndex = 19
        Me.TradeControl2.Title = "GBPUSD"
        Me.TradeControl2.TradeCurrencySymbol = ""
        Me.TradeControl2.TradeSizePanel_BackColor = System.Drawing.Color.White
        Me.TradeControl2.TradingEnabled = False
        Me.TradeControl2.UpBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl2.UpBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl2.UpBtn_Image = CType(resources.GetObject("TradeControl2.UpBtn_Image"), System.Drawing.Image)
        '
        'TradeControl4
        '
        Me.TradeControl4.BackColor = System.Drawing.Color.White
        Me.TradeControl4.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.TradeControl4.BuyBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl4.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl4.BuyBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl4.BuyBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl4.BuyBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl4.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl4.BuyFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl4.CCY = 8
        Me.TradeControl4.CCYPanel_BackColor = System.Drawing.Color.White
        Me.TradeControl4.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.TradeControl4.CCYTitle_ForeColor = System.Drawing.Color.Black
        Me.TradeControl4.CCYTitleDelemitter = ""
        Me.TradeControl4.DownBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl4.DownBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl4.DownBtn_Image = CType(resources.GetObject("TradeControl4.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TradeControl4.Location = New System.Drawing.Point(664, 11)
        Me.TradeControl4.Name = "TradeControl4"
        Me.TradeControl4.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.TradeControl4.SellBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl4.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl4.SellBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl4.SellBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl4.SellBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl4.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl4.SellFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl4.Size = New System.Drawing.Size(124, 165)
        Me.TradeControl4.SizeMode = FXClientControls.TradeSizeMode.PipValue
        Me.TradeControl4.SizeTitle = "PIP VALUE"
        Me.TradeControl4.TabIndex = 20
        Me.TradeControl4.Title = "EURJPY"
        Me.TradeControl4.TradeCurrencySymbol = ""
        Me.TradeControl4.TradeSizePanel_BackColor = System.Drawing.Color.White
        Me.TradeControl4.TradingEnabled = False
        Me.TradeControl4.UpBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl4.UpBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl4.UpBtn_Image = CType(resources.GetObject("TradeControl4.UpBtn_Image"), System.Drawing.Image)
        '
        'TradeControl3
        '
        Me.TradeControl3.BackColor = System.Drawing.Color.White
        Me.TradeControl3.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.TradeControl3.BuyBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl3.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl3.BuyBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl3.BuyBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl3.BuyBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl3.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.TradeControl3.BuyFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl3.CCY = 2
        Me.TradeControl3.CCYPanel_BackColor = System.Drawing.Color.White
        Me.TradeControl3.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.TradeControl3.CCYTitle_ForeColor = System.Drawing.Color.Black
        Me.TradeControl3.CCYTitleDelemitter = ""
        Me.TradeControl3.DownBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl3.DownBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl3.DownBtn_Image = CType(resources.GetObject("TradeControl3.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl3.Location = New System.Drawing.Point(523, 11)
        Me.TradeControl3.Name = "TradeControl3"
        Me.TradeControl3.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.TradeControl3.SellBig_ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl3.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl3.SellBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl3.SellBtn_HooverBackColor = System.Drawing.Color.White
        Me.TradeControl3.SellBtn_HooverForeColor = System.Drawing.Color.Black
        Me.TradeControl3.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TradeControl3.SellFull_ForeColor = System.Drawing.Color.White
        Me.TradeControl3.Size = New System.Drawing.Size(124, 164)
        Me.TradeControl3.SizeMode = FXClientControls.TradeSizeMode.PipValue
        Me.TradeControl3.SizeTitle = "PIP VALUE"
        Me.TradeControl3.TabIndex = 21
        Me.TradeControl3.Title = "USDJPY"
        Me.TradeControl3.TradeCurrencySymbol = ""
        Me.TradeControl3.TradeSizePanel_BackColor = System.Drawing.Color.White
        Me.TradeControl3.TradingEnabled = False
        Me.TradeControl3.UpBtn_BackColor = System.Drawing.Color.White
        Me.TradeControl3.UpBtn_ForeColor = System.Drawing.SystemColors.ControlText
        Me.TradeControl3.UpBtn_Image = CType(resources.GetObject("TradeControl3.UpBtn_Image"), System.Drawing.Image)
        '
        'myTicker
        '
        Me.myTicker.BackColor = System.Drawing.SystemColors.Control
        Me.myTicker.Location = New System.Drawing.Point(329, 194)
        Me.myTicker.Name = "myTicker"
        Me.myTicker.Size = New System.Drawing.Size(446, 16)
        Me.myTicker.TabIndex = 22
        '
        'TradeClientConsole_base
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 456)
        Me.Controls.Add(Me.myTicker)
        Me.Controls.Add(Me.TradeControl3)
        Me.Controls.Add(Me.TradeControl4)
        Me.Controls.Add(Me.TradeControl2)
        Me.Controls.Add(Me.TradeControl1)
        Me.Controls.Add(Me.myTabs)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.AccountPanel)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 490)
        Me.MinimumSize = New System.Drawing.Size(800, 490)
        Me.Name = "TradeClientConsole_base"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zalvetor"
        Me.AccountPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.myTabs.ResumeLayout(False)
        Me.tabOrders.ResumeLayout(False)
        CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabClosed.ResumeLayout(False)
        CType(Me.ClosedOrderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTradeHistory.ResumeLayout(False)
        CType(Me.TradeHistoryChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChart.ResumeLayout(False)
        Me.tabAgent.ResumeLayout(False)
        CType(Me.grdAgentCommission, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
