Partial Class ConsoleI
    Inherits FXClientControls.TradeClientConsole_base

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ConsoleI))
        Me.Panel1.SuspendLayout()
        Me.tabOrders.SuspendLayout()
        Me.tabClosed.SuspendLayout()
        Me.tabChart.SuspendLayout()
        CType(Me.ClosedOrderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.myTabs.SuspendLayout()
        CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTradeHistory.SuspendLayout()
        Me.AccountPanel.SuspendLayout()
        CType(Me.grdAgentCommission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TradeHistoryChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnTopLeft
        '
        Me.btnTopLeft.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnTopLeft.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnTopLeft.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnTopLeft.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopLeft.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnTopLeft.ForeColor = System.Drawing.Color.Black
        Me.btnTopLeft.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnTopLeft.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnTopLeft.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopLeft.HoverStyle.FontColor = System.Drawing.Color.White
        Me.btnTopLeft.Name = "btnTopLeft"
        Me.btnTopLeft.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnTopLeft.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnTopLeft.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopLeft.NormalStyle.FontColor = System.Drawing.Color.Black
        Me.btnTopLeft.Text = "Cash In"
        '
        'TradeControl4
        '
        Me.TradeControl4.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl4.BuyBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl4.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl4.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl4.BuyFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl4.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.TradeControl4.DownBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl4.DownBtn_Image = CType(resources.GetObject("TradeControl4.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl4.Name = "TradeControl4"
        Me.TradeControl4.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl4.SellBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl4.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl4.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl4.SellFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl4.SizeTitle = "Set Pip Price"
        Me.TradeControl4.UpBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl4.UpBtn_Image = CType(resources.GetObject("TradeControl4.UpBtn_Image"), System.Drawing.Image)
        '
        'lblAccountNo
        '
        Me.lblAccountNo.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.lblAccountNo.ForeColor = System.Drawing.Color.Black
        Me.lblAccountNo.Name = "lblAccountNo"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Name = "Panel1"
        '
        'tabOrders
        '
        Me.tabOrders.Name = "tabOrders"
        '
        'tabClosed
        '
        Me.tabClosed.Name = "tabClosed"
        '
        'tabChart
        '
        Me.tabChart.Name = "tabChart"
        '
        'ClosedOrderGrid
        '
        Me.ClosedOrderGrid.Name = "ClosedOrderGrid"
        Me.ClosedOrderGrid.Rows.Count = 1
        Me.ClosedOrderGrid.Rows.DefaultSize = 18
        Me.ClosedOrderGrid.Rows.MaxSize = 17
        Me.ClosedOrderGrid.Rows.MinSize = 17
        '
        'myTabs
        '
        Me.myTabs.Name = "myTabs"
        Me.myTabs.Visible = False
        '
        'btnTopRight
        '
        Me.btnTopRight.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnTopRight.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnTopRight.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnTopRight.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopRight.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnTopRight.ForeColor = System.Drawing.Color.Black
        Me.btnTopRight.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnTopRight.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnTopRight.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopRight.HoverStyle.FontColor = System.Drawing.Color.White
        Me.btnTopRight.Name = "btnTopRight"
        Me.btnTopRight.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnTopRight.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnTopRight.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTopRight.NormalStyle.FontColor = System.Drawing.Color.Black
        Me.btnTopRight.Text = "Settlements"
        '
        'OrderGrid
        '
        Me.OrderGrid.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.OrderGrid.ColumnInfo = "17,0,0,0,0,90,Columns:0{Name:""cOrderObject"";Caption:""OrderObject"";Visible:False;AllowEditing:False;}" & vbTab & _
        "1{Width:58;Name:""cStatus"";Caption:""Status"";Visible:False;AllowEditing:False;}" & vbTab & _
        "2{Width:40;AllowSorting:False;Name:""cCloseBtn"";Caption:""Close"";AllowDragging:False;AllowResizing:False;AllowEditing:False;ImageAlign:CenterCenter;}" & vbTab & _
        "3{Width:66;Name:""cCCY"";Caption:""Currencies"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
        "4{Width:25;Name:""cBS"";Caption:""B/S"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
        "5{Width:56;Name:""cOpen"";Caption:""Open"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
        "6{Width:56;Name:""cClose"";Caption:""Current"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
        "7{Width:56;Name:""cMinExit"";Caption:""Min Exit"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
        "8{Width:56;Name:""cMaxExit"";Caption:""Max Exit"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
        "9{Width:53;Name:""cExpire"";Caption:""Expiry"";Visible:False;DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
        "10{Width:35;Name:""cSMS"";Caption:""SMS"";AllowEditing:False;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & vbTab & _
        "11{Width:50;Name:""cPLPips"";Caption:""P/L Pips"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;ImageAlign:CenterCenter;}" & vbTab & _
        "12{Width:65;Name:""cSize"";Caption:""Pip Price"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & vbTab & _
        "13{Width:50;Name:""cPL"";Caption:""P/L"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & vbTab & _
        "14{Width:45;Name:""cPrm"";Caption:""Costs"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & vbTab & _
        "15{Width:50;Name:""cResult"";Caption:""Net P/L"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & vbTab & _
        "16{Name:""cID"";Caption:""Trade ID"";AllowEditing:False;DataType:System.Int32;TextAlign:LeftCenter;TextAlignFixed:LeftCenter;}" & vbTab
        Me.OrderGrid.Name = "OrderGrid"
        Me.OrderGrid.Rows.Count = 1
        Me.OrderGrid.Rows.DefaultSize = 18
        Me.OrderGrid.Rows.MaxSize = 17
        Me.OrderGrid.Rows.MinSize = 17
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'TradeControl2
        '
        Me.TradeControl2.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl2.BuyBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl2.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl2.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl2.BuyFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl2.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.TradeControl2.DownBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl2.DownBtn_Image = CType(resources.GetObject("TradeControl2.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl2.Name = "TradeControl2"
        Me.TradeControl2.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl2.SellBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl2.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl2.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl2.SellFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl2.SizeTitle = "Set Pip Price"
        Me.TradeControl2.UpBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl2.UpBtn_Image = CType(resources.GetObject("TradeControl2.UpBtn_Image"), System.Drawing.Image)
        '
        'btnBottomLeft
        '
        Me.btnBottomLeft.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnBottomLeft.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnBottomLeft.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnBottomLeft.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomLeft.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnBottomLeft.ForeColor = System.Drawing.Color.Black
        Me.btnBottomLeft.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnBottomLeft.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnBottomLeft.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomLeft.HoverStyle.FontColor = System.Drawing.Color.White
        Me.btnBottomLeft.Name = "btnBottomLeft"
        Me.btnBottomLeft.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnBottomLeft.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnBottomLeft.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomLeft.NormalStyle.FontColor = System.Drawing.Color.Black
        Me.btnBottomLeft.Text = "Help"
        '
        'TradeControl3
        '
        Me.TradeControl3.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl3.BuyBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl3.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl3.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl3.BuyFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl3.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.TradeControl3.DownBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl3.DownBtn_Image = CType(resources.GetObject("TradeControl3.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl3.Name = "TradeControl3"
        Me.TradeControl3.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl3.SellBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl3.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl3.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl3.SellFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl3.SizeTitle = "Set Pip Price"
        Me.TradeControl3.UpBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl3.UpBtn_Image = CType(resources.GetObject("TradeControl3.UpBtn_Image"), System.Drawing.Image)
        '
        'lblOpenPL
        '
        Me.lblOpenPL.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.lblOpenPL.ForeColor = System.Drawing.Color.Black
        Me.lblOpenPL.Name = "lblOpenPL"
        '
        'lblEquity
        '
        Me.lblEquity.BackColor = System.Drawing.Color.White
        Me.lblEquity.ForeColor = System.Drawing.Color.Black
        Me.lblEquity.Name = "lblEquity"
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        '
        'lblMaxTrade
        '
        Me.lblMaxTrade.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.lblMaxTrade.ForeColor = System.Drawing.Color.Black
        Me.lblMaxTrade.Name = "lblMaxTrade"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'tabTradeHistory
        '
        Me.tabTradeHistory.Name = "tabTradeHistory"
        '
        'TradeControl1
        '
        Me.TradeControl1.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl1.BuyBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl1.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl1.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl1.BuyFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl1.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.TradeControl1.DownBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl1.DownBtn_Image = CType(resources.GetObject("TradeControl1.DownBtn_Image"), System.Drawing.Image)
        Me.TradeControl1.Name = "TradeControl1"
        Me.TradeControl1.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl1.SellBig_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl1.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.TradeControl1.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(92, Byte), CType(20, Byte))
        Me.TradeControl1.SellFull_ForeColor = System.Drawing.Color.Yellow
        Me.TradeControl1.SizeTitle = "Set Pip Price"
        Me.TradeControl1.UpBtn_ForeColor = System.Drawing.Color.White
        Me.TradeControl1.UpBtn_Image = CType(resources.GetObject("TradeControl1.UpBtn_Image"), System.Drawing.Image)
        '
        'btnBottomRight
        '
        Me.btnBottomRight.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnBottomRight.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
        Me.btnBottomRight.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.btnBottomRight.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomRight.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
        Me.btnBottomRight.ForeColor = System.Drawing.Color.Black
        Me.btnBottomRight.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnBottomRight.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(153, Byte), CType(51, Byte))
        Me.btnBottomRight.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomRight.HoverStyle.FontColor = System.Drawing.Color.White
        Me.btnBottomRight.Name = "btnBottomRight"
        Me.btnBottomRight.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnBottomRight.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.btnBottomRight.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBottomRight.NormalStyle.FontColor = System.Drawing.Color.Black
        Me.btnBottomRight.Text = "New Password"
        '
        'AccountPanel
        '
        Me.AccountPanel.BackColor = System.Drawing.Color.Black
        Me.AccountPanel.Name = "AccountPanel"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'grdAgentCommission
        '
        Me.grdAgentCommission.Name = "grdAgentCommission"
        Me.grdAgentCommission.Rows.Count = 2
        Me.grdAgentCommission.Rows.DefaultSize = 17
        Me.grdAgentCommission.Rows.Fixed = 2
        Me.grdAgentCommission.Tree.Column = 0
        Me.grdAgentCommission.Tree.LineColor = System.Drawing.Color.Black
        Me.grdAgentCommission.Tree.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.grdAgentCommission.Tree.Style = CType((((C1.Win.C1FlexGrid.TreeStyleFlags.Symbols Or C1.Win.C1FlexGrid.TreeStyleFlags.Lines) _
                    Or C1.Win.C1FlexGrid.TreeStyleFlags.ButtonBar) _
                    Or C1.Win.C1FlexGrid.TreeStyleFlags.LightLines), C1.Win.C1FlexGrid.TreeStyleFlags)
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(237, Byte), CType(237, Byte), CType(237, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'FXChart
        '
        Me.FXChart.AverageChecked.BackColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.FXChart.AverageChecked.BorderColor = System.Drawing.Color.FromArgb(CType(219, Byte), CType(234, Byte), CType(234, Byte))
        Me.FXChart.AverageChecked.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.AverageChecked.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.FXChart.AverageHover.BackColor = System.Drawing.Color.White
        Me.FXChart.AverageHover.BorderColor = System.Drawing.Color.White
        Me.FXChart.AverageHover.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.AverageHover.FontColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.FXChart.AverageNormal.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.FXChart.AverageNormal.BorderColor = System.Drawing.Color.White
        Me.FXChart.AverageNormal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.AverageNormal.FontColor = System.Drawing.Color.White
        Me.FXChart.CCYChecked.BackColor = System.Drawing.Color.FromArgb(CType(74, Byte), CType(148, Byte), CType(148, Byte))
        Me.FXChart.CCYChecked.BorderColor = System.Drawing.Color.White
        Me.FXChart.CCYChecked.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.CCYChecked.FontColor = System.Drawing.Color.White
        Me.FXChart.CCYHover.BackColor = System.Drawing.Color.White
        Me.FXChart.CCYHover.BorderColor = System.Drawing.Color.White
        Me.FXChart.CCYHover.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.CCYHover.FontColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.FXChart.CCYNormal.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.FXChart.CCYNormal.BorderColor = System.Drawing.Color.White
        Me.FXChart.CCYNormal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.CCYNormal.FontColor = System.Drawing.Color.White
        Me.FXChart.Name = "FXChart"
        Me.FXChart.PeriodChecked.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(52, Byte), CType(52, Byte))
        Me.FXChart.PeriodChecked.BorderColor = System.Drawing.Color.White
        Me.FXChart.PeriodChecked.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.PeriodChecked.FontColor = System.Drawing.Color.White
        Me.FXChart.PeriodHover.BackColor = System.Drawing.Color.Gray
        Me.FXChart.PeriodHover.BorderColor = System.Drawing.Color.Gray
        Me.FXChart.PeriodHover.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.PeriodHover.FontColor = System.Drawing.Color.White
        Me.FXChart.PeriodNormal.BackColor = System.Drawing.Color.DarkGray
        Me.FXChart.PeriodNormal.BorderColor = System.Drawing.Color.White
        Me.FXChart.PeriodNormal.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FXChart.PeriodNormal.FontColor = System.Drawing.Color.White
        '
        'TradeHistoryChart
        '
        Me.TradeHistoryChart.Name = "TradeHistoryChart"
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.White
        Me.lblBalance.ForeColor = System.Drawing.Color.Black
        Me.lblBalance.Name = "lblBalance"
        '
        'ConsoleI
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 456)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "ConsoleI"
        Me.Panel1.ResumeLayout(False)
        Me.tabOrders.ResumeLayout(False)
        Me.tabClosed.ResumeLayout(False)
        Me.tabChart.ResumeLayout(False)
        CType(Me.ClosedOrderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.myTabs.ResumeLayout(False)
        CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTradeHistory.ResumeLayout(False)
        Me.AccountPanel.ResumeLayout(False)
        CType(Me.grdAgentCommission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TradeHistoryChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
