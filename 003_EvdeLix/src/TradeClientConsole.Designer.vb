Partial Class TradeClientConsole
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing Then
        If Not (components Is Nothing) Then
          components.Dispose()
        End If
      End If
      MyBase.Dispose(disposing)
    Catch e As Exception

    End Try
  End Sub

  Friend WithEvents lblOpenPL As System.Windows.Forms.Label
  Friend WithEvents tabTradeHistory As System.Windows.Forms.TabPage
  Friend WithEvents TradeHistoryChart As C1.Win.C1Chart.C1Chart
  Friend WithEvents FXChart As FXClientControls.CCYChart
  Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuMainExit As System.Windows.Forms.MenuItem
  Friend WithEvents mnuMainLogout As System.Windows.Forms.MenuItem
  Friend WithEvents mnuMainLogin As System.Windows.Forms.MenuItem
  Friend WithEvents mnuMain As System.Windows.Forms.MenuItem
  Friend WithEvents mnuTop As System.Windows.Forms.MainMenu
  Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
  Private WithEvents OrderGrid As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents myTabs As System.Windows.Forms.TabControl
  Friend WithEvents ClosedOrderGrid As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents tabChart As System.Windows.Forms.TabPage
  Friend WithEvents tabClosed As System.Windows.Forms.TabPage
  Friend WithEvents tabOrders As System.Windows.Forms.TabPage
  Friend WithEvents lblAccountNo As System.Windows.Forms.Label
  Friend WithEvents lblBalance As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents panTicker As System.Windows.Forms.Panel
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents lblEquity As System.Windows.Forms.Label
  Friend WithEvents CCYTrader4 As FXClientControls.CCYTradeControl
  Friend WithEvents txtTicker As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents timTicker As System.Windows.Forms.Timer
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents btnMainTopLeft As FXClientControls.ButtonFXFlat
  Friend WithEvents PanelFX1 As FXClientControls.PanelFX
  Friend WithEvents CcyTradeControl1 As FXClientControls.CCYTradeControl
  Friend WithEvents btnMainTopRight As FXClientControls.ButtonFXFlat
  Friend WithEvents CCYTrader1 As FXClientControls.CCYTradeControl
  Friend WithEvents CCYTrader2 As FXClientControls.CCYTradeControl
  Friend WithEvents btnMainBottomLeft As FXClientControls.ButtonFXFlat
  Friend WithEvents CCYTrader3 As FXClientControls.CCYTradeControl
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents btnMainBottomRight As FXClientControls.ButtonFXFlat
  Friend WithEvents lblMaxTrade As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  ' NOTE: The following procedure is required by the Windows Form Designer
  ' It can be modified using the Windows Form Designer.  
  ' Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TradeClientConsole))
    Me.myTabs = New System.Windows.Forms.TabControl
    Me.tabOrders = New System.Windows.Forms.TabPage
    Me.OrderGrid = New C1.Win.C1FlexGrid.C1FlexGrid
    Me.tabClosed = New System.Windows.Forms.TabPage
    Me.ClosedOrderGrid = New C1.Win.C1FlexGrid.C1FlexGrid
    Me.tabChart = New System.Windows.Forms.TabPage
    Me.FXChart = New FXClientControls.CCYChart
    Me.tabTradeHistory = New System.Windows.Forms.TabPage
    Me.TradeHistoryChart = New C1.Win.C1Chart.C1Chart
    Me.CCYTrader1 = New FXClientControls.CCYTradeControl
    Me.CCYTrader2 = New FXClientControls.CCYTradeControl
    Me.CCYTrader3 = New FXClientControls.CCYTradeControl
    Me.CCYTrader4 = New FXClientControls.CCYTradeControl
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
    Me.panTicker = New System.Windows.Forms.Panel
    Me.txtTicker = New System.Windows.Forms.TextBox
    Me.timTicker = New System.Windows.Forms.Timer(Me.components)
    Me.PanelFX1 = New FXClientControls.PanelFX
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
    Me.Panel2 = New System.Windows.Forms.Panel
    Me.btnMainBottomRight = New FXClientControls.ButtonFXFlat
    Me.btnMainBottomLeft = New FXClientControls.ButtonFXFlat
    Me.btnMainTopRight = New FXClientControls.ButtonFXFlat
    Me.btnMainTopLeft = New FXClientControls.ButtonFXFlat
    Me.myTabs.SuspendLayout()
    Me.tabOrders.SuspendLayout()
    CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabClosed.SuspendLayout()
    CType(Me.ClosedOrderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabChart.SuspendLayout()
    Me.tabTradeHistory.SuspendLayout()
    CType(Me.TradeHistoryChart, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.panTicker.SuspendLayout()
    Me.PanelFX1.SuspendLayout()
    Me.Panel2.SuspendLayout()
    Me.SuspendLayout()
    '
    'myTabs
    '
    Me.myTabs.Controls.Add(Me.tabOrders)
    Me.myTabs.Controls.Add(Me.tabClosed)
    Me.myTabs.Controls.Add(Me.tabChart)
    Me.myTabs.Controls.Add(Me.tabTradeHistory)
    Me.myTabs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.myTabs.Location = New System.Drawing.Point(11, 191)
    Me.myTabs.Name = "myTabs"
    Me.myTabs.SelectedIndex = 0
    Me.myTabs.Size = New System.Drawing.Size(769, 257)
    Me.myTabs.TabIndex = 12
    '
    'tabOrders
    '
    Me.tabOrders.BackColor = System.Drawing.Color.White
    Me.tabOrders.Controls.Add(Me.OrderGrid)
    Me.tabOrders.Location = New System.Drawing.Point(4, 23)
    Me.tabOrders.Name = "tabOrders"
    Me.tabOrders.Size = New System.Drawing.Size(761, 230)
    Me.tabOrders.TabIndex = 0
    Me.tabOrders.Text = "Open Trades"
    '
    'OrderGrid
    '
    Me.OrderGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.OrderGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
    Me.OrderGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.OrderGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.OrderGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
    Me.OrderGrid.ColumnInfo = "17,0,0,0,0,90,Columns:0{Name:""cOrderObject"";Caption:""OrderObject"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "1{Width:58;Name:""cStatus"";Caption:""Status"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "2{Width:40;Name:""cCloseBtn"";Caption:""Close"";}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "3{Width:75;Name:""cCCY"";Caption:""Currencies"";AllowEditing:False;TextAlign:LeftCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "4{Width:34;Name:""cBS"";Caption:""B/S"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "5{Width:52;Name:""cOpen"";Caption:""Open"";AllowEditing:False;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "6{Width:52;Name:""cClose"";Caption:""Current"";AllowEditing:False;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "7{Width:62;Name:""cMinExit"";Caption:""Min Exit"";TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "8{Width:62;Name:""cMaxExit"";Caption:""Max Exit"";TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "9{Width:75;Name:""cExpire"";Caption:""Expiry Time"";Visible:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "10{Width:61;Name:""cSMS"";Caption:""SMS"";Visible:False;AllowEditing:False;TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "11{Width:54;Name:""cPLPips"";Caption:""P/L Pips"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "12{Width:62;Name:""cSize"";Caption:""Pip Price"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "13{Width:62;Name:""cPL"";Caption:""P/L"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "14{Width:62;Name:""cPrm"";Caption:""Costs"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "15{Width:62;Name:""cResult"";Caption:""Net P/L"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "16{Width:62;Name:""cID"";Caption:""Trade ID"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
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
    Me.OrderGrid.Size = New System.Drawing.Size(755, 223)
    Me.OrderGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;BackColor:237, 237, 237;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "Alternate{Font:Verdana, 8.25pt;BackColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "Fixed{BackColor:0, 92, 20;ForeColor:ControlLightLight;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "Highlight{BackColor:Yellow;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "Focus{BackColor:Yellow;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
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
    Me.tabClosed.Size = New System.Drawing.Size(761, 230)
    Me.tabClosed.TabIndex = 1
    Me.tabClosed.Text = "Closed Trades"
    '
    'ClosedOrderGrid
    '
    Me.ClosedOrderGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.ClosedOrderGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
    Me.ClosedOrderGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.ClosedOrderGrid.BackColor = System.Drawing.Color.White
    Me.ClosedOrderGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
    Me.ClosedOrderGrid.ColumnInfo = "15,0,0,0,0,90,Columns:0{Name:""cOrderObject"";Caption:""OrderObject"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "1{Width:58;Name:""cStatus"";Caption:""Status"";Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "2{Width:75;Name:""cCCY"";Caption:""Currencies"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "3{Width:33;Name:""cBS"";Caption:""B/S"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "4{Width:55;Name:""cOpen"";Caption:""Open"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "5{Width:55;Name:""cClose"";Caption:""Close"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "6{Width:62;Name:""cOpenDT"";Caption:""Opened"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "7{Width:62;Name:""cCloseDT"";Caption:""Closed"";TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "8{Width:75;Name:""cSize"";Caption:""Pip Price"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "9{Width:54;Name:""cProfit"";Caption:""P/L"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "10{Width:54;Name:""cPrm"";Caption:""Costs"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "11{Width:54;Name:""cResult"";Caption:""Net P/L"";AllowEditing:False;DataType:System.String;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "12{Width:55;Name:""cID"";Caption:""ID"";AllowEditing:False;DataType:System.Int32;TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "13{Name:""cReason"";Caption:""Reason"";TextAlign:RightCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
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
    Me.ClosedOrderGrid.Size = New System.Drawing.Size(755, 223)
    Me.ClosedOrderGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;BackColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "Alternate{BackColor:237, 237, 237;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
    "Fixed{BackColor:0, 92, 20;ForeColor:ControlLightLight;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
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
    'tabChart
    '
    Me.tabChart.BackColor = System.Drawing.Color.White
    Me.tabChart.Controls.Add(Me.FXChart)
    Me.tabChart.Location = New System.Drawing.Point(4, 23)
    Me.tabChart.Name = "tabChart"
    Me.tabChart.Size = New System.Drawing.Size(761, 230)
    Me.tabChart.TabIndex = 2
    Me.tabChart.Text = "Chart"
    '
    'FXChart
    '
    Me.FXChart.AverageBackDefaultColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.AverageBackSelectedColor = System.Drawing.Color.White
    Me.FXChart.AverageChecked.BackColor = System.Drawing.Color.White
    Me.FXChart.AverageChecked.BorderColor = System.Drawing.Color.White
    Me.FXChart.AverageChecked.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.AverageChecked.FontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.AverageForeDefaultColor = System.Drawing.Color.Black
    Me.FXChart.AverageForeSelectedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.AverageFrameBorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.AverageHover.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.AverageHover.BorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.AverageHover.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.AverageHover.FontColor = System.Drawing.Color.Black
    Me.FXChart.AverageNormal.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.AverageNormal.BorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.AverageNormal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.AverageNormal.FontColor = System.Drawing.Color.Black
    Me.FXChart.BackColor = System.Drawing.Color.White
    Me.FXChart.CCYBackDefaultColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.CCYBackSelectedColor = System.Drawing.Color.White
    Me.FXChart.CCYChecked.BackColor = System.Drawing.Color.White
    Me.FXChart.CCYChecked.BorderColor = System.Drawing.Color.White
    Me.FXChart.CCYChecked.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.CCYChecked.FontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.CCYForeDefaultColor = System.Drawing.Color.Black
    Me.FXChart.CCYForeSelectedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.CCYFrameBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.CCYHover.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.CCYHover.BorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.CCYHover.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.CCYHover.FontColor = System.Drawing.Color.Black
    Me.FXChart.CCYNormal.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.CCYNormal.BorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.CCYNormal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.CCYNormal.FontColor = System.Drawing.Color.Black
    Me.FXChart.CCYPanel_BackColor = System.Drawing.Color.White
    Me.FXChart.ChartAveragelineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.ChartLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.FXChart.Location = New System.Drawing.Point(3, 3)
    Me.FXChart.Name = "FXChart"
    Me.FXChart.PeriodBackDefaultColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.PeriodBackSelectedColor = System.Drawing.Color.White
    Me.FXChart.PeriodChecked.BackColor = System.Drawing.Color.White
    Me.FXChart.PeriodChecked.BorderColor = System.Drawing.Color.White
    Me.FXChart.PeriodChecked.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.PeriodChecked.FontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.PeriodForeDefaultColor = System.Drawing.Color.Black
    Me.FXChart.PeriodForeSelectedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.FXChart.PeriodFrameBorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.PeriodHover.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.PeriodHover.BorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.PeriodHover.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.PeriodHover.FontColor = System.Drawing.Color.Black
    Me.FXChart.PeriodNormal.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.FXChart.PeriodNormal.BorderColor = System.Drawing.Color.DarkGray
    Me.FXChart.PeriodNormal.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
    Me.FXChart.PeriodNormal.FontColor = System.Drawing.Color.Black
    Me.FXChart.Size = New System.Drawing.Size(748, 227)
    Me.FXChart.TabIndex = 0
    '
    'tabTradeHistory
    '
    Me.tabTradeHistory.BackColor = System.Drawing.Color.White
    Me.tabTradeHistory.Controls.Add(Me.TradeHistoryChart)
    Me.tabTradeHistory.Location = New System.Drawing.Point(4, 23)
    Me.tabTradeHistory.Name = "tabTradeHistory"
    Me.tabTradeHistory.Size = New System.Drawing.Size(761, 230)
    Me.tabTradeHistory.TabIndex = 3
    Me.tabTradeHistory.Text = "History"
    '
    'TradeHistoryChart
    '
    Me.TradeHistoryChart.DataSource = Nothing
    Me.TradeHistoryChart.Location = New System.Drawing.Point(3, 3)
    Me.TradeHistoryChart.Name = "TradeHistoryChart"
    Me.TradeHistoryChart.PropBag = "<?xml version=""1.0""?><Chart2DPropBag Version=""""><StyleCollection>" & _
    "<NamedStyle Name=""PlotArea"" ParentName=""Area"" StyleData=""GradientStyle=None;Border=Solid,ControlText,1;BackColor2=;BackColor=Transparent;Opaque=True;HatchStyle=None;"" />" & _
    "<NamedStyle Name=""Legend"" ParentName=""Legend.default"" />" & _
    "<NamedStyle Name=""Footer"" ParentName=""Control"" StyleData=""Border=None,Transparent,1;"" />" & _
    "<NamedStyle Name=""Area"" ParentName=""Area.default"" />" & _
    "<NamedStyle Name=""Control"" ParentName=""Control.default"" StyleData=""Border=Solid,Transparent,1;BackColor=White;Font=Arial, 8.25pt, style=Bold;"" />" & _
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
    "<LineStyle Thickness=""2"" Color=""0, 92, 20"" /><SymbolStyle Color=""Teal"" Shape=""None"" /><SeriesLabel>series 0</SeriesLabel>" & _
    "<DataTypes>Single;Single;Double;Double;Double</DataTypes><DataFields>;;;;</DataFields><FillStyle /></DataSeriesSerializer></DataSeriesCollection></DataSerializer></ChartGroup>" & _
    "<ChartGroup Name=""Group2""><DataSerializer /></ChartGroup></ChartGroupsCollection>" & _
    "<Header Compass=""North"" Visible=""False"" /><Footer Compass=""South"" Visible=""False"" /><Legend Compass=""East"" Visible=""False"" /><ChartArea /><Axes>" & _
    "<Axis Max=""1"" Min=""0"" AnnoFormat=""DateShort"" UnitMajor=""1"" UnitMinor=""0.5"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" _onTop=""-1"" Compass=""South"">" & _
    "<GridMajor Spacing=""2"" /><GridMinor Spacing=""1"" /></Axis>" & _
    "<Axis Max=""1"" Min=""0"" UnitMajor=""0.2"" UnitMinor=""0.1"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" _onTop=""-1"" Compass=""West"">" & _
    "<GridMajor Visible=""True"" Spacing=""0.2""><Pattern>Solid</Pattern></GridMajor><GridMinor Spacing=""0.5"" /></Axis>" & _
    "<Axis Max=""0"" Min=""0"" UnitMajor=""0"" UnitMinor=""0"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" Compass=""East"">" & _
    "<GridMajor /><GridMinor /></Axis></Axes></Chart2DPropBag>"
    Me.TradeHistoryChart.Size = New System.Drawing.Size(754, 224)
    Me.TradeHistoryChart.TabIndex = 0
    '
    'CCYTrader1
    '
    Me.CCYTrader1.BackColor = System.Drawing.Color.White
    Me.CCYTrader1.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader1.BuyBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader1.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader1.BuyBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader1.BuyBtn_HooverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader1.BuyBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader1.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader1.BuyFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader1.CCY = 0
    Me.CCYTrader1.CCYPanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader1.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader1.CCYTitle_ForeColor = System.Drawing.Color.Black
    Me.CCYTrader1.CCYTitleDelemitter = "/"
    Me.CCYTrader1.DownBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader1.DownBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader1.DownBtn_Image = CType(resources.GetObject("CCYTrader1.DownBtn_Image"), System.Drawing.Image)
    Me.CCYTrader1.Location = New System.Drawing.Point(240, 11)
    Me.CCYTrader1.Name = "CCYTrader1"
    Me.CCYTrader1.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader1.SellBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader1.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader1.SellBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader1.SellBtn_HooverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader1.SellBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader1.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader1.SellFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader1.Size = New System.Drawing.Size(124, 165)
    Me.CCYTrader1.SizeMode = FXClientControls.TradeSizeMode.PipValue
    Me.CCYTrader1.SizeTitle = "Set Pip Price"
    Me.CCYTrader1.TabIndex = 13
    Me.CCYTrader1.Title = "EUR/USD"
    Me.CCYTrader1.TradeCurrencySymbol = "$"
    Me.CCYTrader1.TradeSizePanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader1.TradingEnabled = False
    Me.CCYTrader1.UpBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader1.UpBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader1.UpBtn_Image = CType(resources.GetObject("CCYTrader1.UpBtn_Image"), System.Drawing.Image)
    '
    'CCYTrader2
    '
    Me.CCYTrader2.BackColor = System.Drawing.Color.White
    Me.CCYTrader2.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader2.BuyBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader2.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader2.BuyBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader2.BuyBtn_HooverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader2.BuyBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader2.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader2.BuyFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader2.CCY = 1
    Me.CCYTrader2.CCYPanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader2.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader2.CCYTitle_ForeColor = System.Drawing.Color.Black
    Me.CCYTrader2.CCYTitleDelemitter = "/"
    Me.CCYTrader2.DownBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader2.DownBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader2.DownBtn_Image = CType(resources.GetObject("CCYTrader2.DownBtn_Image"), System.Drawing.Image)
    Me.CCYTrader2.Location = New System.Drawing.Point(381, 11)
    Me.CCYTrader2.Name = "CCYTrader2"
    Me.CCYTrader2.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader2.SellBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader2.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader2.SellBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader2.SellBtn_HooverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader2.SellBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader2.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader2.SellFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader2.Size = New System.Drawing.Size(124, 164)
    Me.CCYTrader2.SizeMode = FXClientControls.TradeSizeMode.PipValue
    Me.CCYTrader2.SizeTitle = "Set Pip Price"
    Me.CCYTrader2.TabIndex = 14
    Me.CCYTrader2.Title = "GBP/USD"
    Me.CCYTrader2.TradeCurrencySymbol = "$"
    Me.CCYTrader2.TradeSizePanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader2.TradingEnabled = False
    Me.CCYTrader2.UpBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader2.UpBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader2.UpBtn_Image = CType(resources.GetObject("CCYTrader2.UpBtn_Image"), System.Drawing.Image)
    '
    'CCYTrader3
    '
    Me.CCYTrader3.BackColor = System.Drawing.Color.White
    Me.CCYTrader3.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader3.BuyBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader3.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader3.BuyBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader3.BuyBtn_HooverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader3.BuyBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader3.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader3.BuyFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader3.CCY = 2
    Me.CCYTrader3.CCYPanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader3.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader3.CCYTitle_ForeColor = System.Drawing.Color.Black
    Me.CCYTrader3.CCYTitleDelemitter = "/"
    Me.CCYTrader3.DownBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader3.DownBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader3.DownBtn_Image = CType(resources.GetObject("CCYTrader3.DownBtn_Image"), System.Drawing.Image)
    Me.CCYTrader3.Location = New System.Drawing.Point(522, 11)
    Me.CCYTrader3.Name = "CCYTrader3"
    Me.CCYTrader3.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader3.SellBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader3.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader3.SellBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader3.SellBtn_HooverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader3.SellBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader3.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader3.SellFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader3.Size = New System.Drawing.Size(124, 165)
    Me.CCYTrader3.SizeMode = FXClientControls.TradeSizeMode.PipValue
    Me.CCYTrader3.SizeTitle = "Set Pip Price"
    Me.CCYTrader3.TabIndex = 15
    Me.CCYTrader3.Title = "USD/JPY"
    Me.CCYTrader3.TradeCurrencySymbol = "$"
    Me.CCYTrader3.TradeSizePanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader3.TradingEnabled = False
    Me.CCYTrader3.UpBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader3.UpBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader3.UpBtn_Image = CType(resources.GetObject("CCYTrader3.UpBtn_Image"), System.Drawing.Image)
    '
    'CCYTrader4
    '
    Me.CCYTrader4.BackColor = System.Drawing.Color.White
    Me.CCYTrader4.BuyBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader4.BuyBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader4.BuyBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader4.BuyBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader4.BuyBtn_HooverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader4.BuyBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader4.BuyFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader4.BuyFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader4.CCY = 8
    Me.CCYTrader4.CCYPanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader4.CCYTitle_BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.CCYTrader4.CCYTitle_ForeColor = System.Drawing.Color.Black
    Me.CCYTrader4.CCYTitleDelemitter = "/"
    Me.CCYTrader4.DownBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader4.DownBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader4.DownBtn_Image = CType(resources.GetObject("CCYTrader4.DownBtn_Image"), System.Drawing.Image)
    Me.CCYTrader4.Location = New System.Drawing.Point(663, 11)
    Me.CCYTrader4.Name = "CCYTrader4"
    Me.CCYTrader4.SellBig_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader4.SellBig_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader4.SellBtn_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.CCYTrader4.SellBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader4.SellBtn_HooverBackColor = System.Drawing.Color.White
    Me.CCYTrader4.SellBtn_HooverForeColor = System.Drawing.Color.Black
    Me.CCYTrader4.SellFull_BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(20, Byte), Integer))
    Me.CCYTrader4.SellFull_ForeColor = System.Drawing.Color.Yellow
    Me.CCYTrader4.Size = New System.Drawing.Size(124, 163)
    Me.CCYTrader4.SizeMode = FXClientControls.TradeSizeMode.PipValue
    Me.CCYTrader4.SizeTitle = "Set Pip Price"
    Me.CCYTrader4.TabIndex = 16
    Me.CCYTrader4.Title = "EUR/JPY"
    Me.CCYTrader4.TradeCurrencySymbol = "$"
    Me.CCYTrader4.TradeSizePanel_BackColor = System.Drawing.Color.White
    Me.CCYTrader4.TradingEnabled = False
    Me.CCYTrader4.UpBtn_BackColor = System.Drawing.Color.White
    Me.CCYTrader4.UpBtn_ForeColor = System.Drawing.Color.White
    Me.CCYTrader4.UpBtn_Image = CType(resources.GetObject("CCYTrader4.UpBtn_Image"), System.Drawing.Image)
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
    'panTicker
    '
    Me.panTicker.BackColor = System.Drawing.SystemColors.Control
    Me.panTicker.Controls.Add(Me.txtTicker)
    Me.panTicker.ForeColor = System.Drawing.Color.Transparent
    Me.panTicker.Location = New System.Drawing.Point(286, 193)
    Me.panTicker.Name = "panTicker"
    Me.panTicker.Size = New System.Drawing.Size(491, 20)
    Me.panTicker.TabIndex = 17
    '
    'txtTicker
    '
    Me.txtTicker.BackColor = System.Drawing.SystemColors.Control
    Me.txtTicker.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtTicker.ForeColor = System.Drawing.Color.Red
    Me.txtTicker.Location = New System.Drawing.Point(541, 4)
    Me.txtTicker.Name = "txtTicker"
    Me.txtTicker.Size = New System.Drawing.Size(3, 13)
    Me.txtTicker.TabIndex = 0
    Me.txtTicker.Text = "17:43.15 EURUSD is tumbeling down the stairs to an all time low - BUY, BUY BUY!!" & _
    "!!!"
    '
    'timTicker
    '
    Me.timTicker.Interval = 10
    '
    'PanelFX1
    '
    Me.PanelFX1.BackColor = System.Drawing.Color.Black
    Me.PanelFX1.BackgroundColor = System.Drawing.Color.Empty
    Me.PanelFX1.BorderColor = System.Drawing.Color.Black
    Me.PanelFX1.Controls.Add(Me.lblMaxTrade)
    Me.PanelFX1.Controls.Add(Me.lblEquity)
    Me.PanelFX1.Controls.Add(Me.lblOpenPL)
    Me.PanelFX1.Controls.Add(Me.lblBalance)
    Me.PanelFX1.Controls.Add(Me.lblAccountNo)
    Me.PanelFX1.Controls.Add(Me.Label6)
    Me.PanelFX1.Controls.Add(Me.Label5)
    Me.PanelFX1.Controls.Add(Me.Label4)
    Me.PanelFX1.Controls.Add(Me.Label3)
    Me.PanelFX1.Controls.Add(Me.Label2)
    Me.PanelFX1.Controls.Add(Me.Label1)
    Me.PanelFX1.Location = New System.Drawing.Point(11, 11)
    Me.PanelFX1.Name = "PanelFX1"
    Me.PanelFX1.Size = New System.Drawing.Size(205, 98)
    Me.PanelFX1.TabIndex = 18
    '
    'lblMaxTrade
    '
    Me.lblMaxTrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.lblMaxTrade.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblMaxTrade.ForeColor = System.Drawing.Color.Black
    Me.lblMaxTrade.Location = New System.Drawing.Point(103, 78)
    Me.lblMaxTrade.Name = "lblMaxTrade"
    Me.lblMaxTrade.Size = New System.Drawing.Size(100, 18)
    Me.lblMaxTrade.TabIndex = 21
    Me.lblMaxTrade.Text = "Max Trade"
    Me.lblMaxTrade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblEquity
    '
    Me.lblEquity.BackColor = System.Drawing.Color.White
    Me.lblEquity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblEquity.ForeColor = System.Drawing.Color.Black
    Me.lblEquity.Location = New System.Drawing.Point(103, 59)
    Me.lblEquity.Name = "lblEquity"
    Me.lblEquity.Size = New System.Drawing.Size(100, 18)
    Me.lblEquity.TabIndex = 20
    Me.lblEquity.Text = "Equity"
    Me.lblEquity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblOpenPL
    '
    Me.lblOpenPL.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.lblOpenPL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblOpenPL.ForeColor = System.Drawing.Color.Black
    Me.lblOpenPL.Location = New System.Drawing.Point(103, 40)
    Me.lblOpenPL.Name = "lblOpenPL"
    Me.lblOpenPL.Size = New System.Drawing.Size(100, 18)
    Me.lblOpenPL.TabIndex = 19
    Me.lblOpenPL.Text = "Open PL"
    Me.lblOpenPL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblBalance
    '
    Me.lblBalance.BackColor = System.Drawing.Color.White
    Me.lblBalance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBalance.ForeColor = System.Drawing.Color.Black
    Me.lblBalance.Location = New System.Drawing.Point(103, 21)
    Me.lblBalance.Name = "lblBalance"
    Me.lblBalance.Size = New System.Drawing.Size(100, 18)
    Me.lblBalance.TabIndex = 18
    Me.lblBalance.Text = "Balance"
    Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblAccountNo
    '
    Me.lblAccountNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.lblAccountNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAccountNo.ForeColor = System.Drawing.Color.Black
    Me.lblAccountNo.Location = New System.Drawing.Point(103, 2)
    Me.lblAccountNo.Name = "lblAccountNo"
    Me.lblAccountNo.Size = New System.Drawing.Size(100, 18)
    Me.lblAccountNo.TabIndex = 17
    Me.lblAccountNo.Text = "Account"
    Me.lblAccountNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label6
    '
    Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.ForeColor = System.Drawing.Color.Black
    Me.Label6.Location = New System.Drawing.Point(2, 78)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(100, 18)
    Me.Label6.TabIndex = 16
    Me.Label6.Text = "Max Pip Price"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label5
    '
    Me.Label5.BackColor = System.Drawing.Color.White
    Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.ForeColor = System.Drawing.Color.Black
    Me.Label5.Location = New System.Drawing.Point(2, 59)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(100, 18)
    Me.Label5.TabIndex = 15
    Me.Label5.Text = "Cash Balance"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label4
    '
    Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.Black
    Me.Label4.Location = New System.Drawing.Point(2, 40)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(100, 18)
    Me.Label4.TabIndex = 14
    Me.Label4.Text = "Open Profit"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label3
    '
    Me.Label3.BackColor = System.Drawing.Color.White
    Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.ForeColor = System.Drawing.Color.Black
    Me.Label3.Location = New System.Drawing.Point(2, 21)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(100, 18)
    Me.Label3.TabIndex = 13
    Me.Label3.Text = "Balance"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.Color.Teal
    Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.White
    Me.Label2.Location = New System.Drawing.Point(23, 61)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(2, 0)
    Me.Label2.TabIndex = 12
    Me.Label2.Text = "Label2"
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Black
    Me.Label1.Location = New System.Drawing.Point(2, 2)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(100, 18)
    Me.Label1.TabIndex = 11
    Me.Label1.Text = "Account"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Panel2
    '
    Me.Panel2.BackColor = System.Drawing.Color.Black
    Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel2.Controls.Add(Me.btnMainBottomRight)
    Me.Panel2.Controls.Add(Me.btnMainBottomLeft)
    Me.Panel2.Controls.Add(Me.btnMainTopRight)
    Me.Panel2.Controls.Add(Me.btnMainTopLeft)
    Me.Panel2.ForeColor = System.Drawing.SystemColors.Control
    Me.Panel2.Location = New System.Drawing.Point(11, 123)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(205, 49)
    Me.Panel2.TabIndex = 19
    '
    'btnMainBottomRight
    '
    Me.btnMainBottomRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainBottomRight.Checked = False
    Me.btnMainBottomRight.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
    Me.btnMainBottomRight.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
    Me.btnMainBottomRight.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomRight.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
    Me.btnMainBottomRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnMainBottomRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomRight.ForeColor = System.Drawing.Color.Black
    Me.btnMainBottomRight.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainBottomRight.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainBottomRight.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomRight.HoverStyle.FontColor = System.Drawing.Color.White
    Me.btnMainBottomRight.Location = New System.Drawing.Point(102, 24)
    Me.btnMainBottomRight.Name = "btnMainBottomRight"
    Me.btnMainBottomRight.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainBottomRight.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainBottomRight.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomRight.NormalStyle.FontColor = System.Drawing.Color.Black
    Me.btnMainBottomRight.Size = New System.Drawing.Size(100, 22)
    Me.btnMainBottomRight.TabIndex = 7
    Me.btnMainBottomRight.Text = "New Password"
    '
    'btnMainBottomLeft
    '
    Me.btnMainBottomLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainBottomLeft.Checked = False
    Me.btnMainBottomLeft.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
    Me.btnMainBottomLeft.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
    Me.btnMainBottomLeft.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomLeft.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
    Me.btnMainBottomLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnMainBottomLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomLeft.ForeColor = System.Drawing.Color.Black
    Me.btnMainBottomLeft.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainBottomLeft.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainBottomLeft.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomLeft.HoverStyle.FontColor = System.Drawing.Color.White
    Me.btnMainBottomLeft.Location = New System.Drawing.Point(1, 24)
    Me.btnMainBottomLeft.Name = "btnMainBottomLeft"
    Me.btnMainBottomLeft.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainBottomLeft.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainBottomLeft.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainBottomLeft.NormalStyle.FontColor = System.Drawing.Color.Black
    Me.btnMainBottomLeft.Size = New System.Drawing.Size(99, 22)
    Me.btnMainBottomLeft.TabIndex = 6
    Me.btnMainBottomLeft.Text = "Help"
    '
    'btnMainTopRight
    '
    Me.btnMainTopRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainTopRight.Checked = False
    Me.btnMainTopRight.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
    Me.btnMainTopRight.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
    Me.btnMainTopRight.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopRight.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
    Me.btnMainTopRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnMainTopRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopRight.ForeColor = System.Drawing.Color.Black
    Me.btnMainTopRight.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainTopRight.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainTopRight.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopRight.HoverStyle.FontColor = System.Drawing.Color.White
    Me.btnMainTopRight.Location = New System.Drawing.Point(102, 1)
    Me.btnMainTopRight.Name = "btnMainTopRight"
    Me.btnMainTopRight.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainTopRight.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainTopRight.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopRight.NormalStyle.FontColor = System.Drawing.Color.Black
    Me.btnMainTopRight.Size = New System.Drawing.Size(100, 22)
    Me.btnMainTopRight.TabIndex = 5
    Me.btnMainTopRight.Text = "Settlements"
    '
    'btnMainTopLeft
    '
    Me.btnMainTopLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainTopLeft.Checked = False
    Me.btnMainTopLeft.CheckedStyle.BackColor = System.Drawing.SystemColors.Control
    Me.btnMainTopLeft.CheckedStyle.BorderColor = System.Drawing.SystemColors.Control
    Me.btnMainTopLeft.CheckedStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopLeft.CheckedStyle.FontColor = System.Drawing.SystemColors.ControlText
    Me.btnMainTopLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnMainTopLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopLeft.ForeColor = System.Drawing.Color.Black
    Me.btnMainTopLeft.HoverStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainTopLeft.HoverStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.btnMainTopLeft.HoverStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopLeft.HoverStyle.FontColor = System.Drawing.Color.White
    Me.btnMainTopLeft.Location = New System.Drawing.Point(1, 1)
    Me.btnMainTopLeft.Name = "btnMainTopLeft"
    Me.btnMainTopLeft.NormalStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainTopLeft.NormalStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
    Me.btnMainTopLeft.NormalStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMainTopLeft.NormalStyle.FontColor = System.Drawing.Color.Black
    Me.btnMainTopLeft.Size = New System.Drawing.Size(99, 22)
    Me.btnMainTopLeft.TabIndex = 4
    Me.btnMainTopLeft.Text = "Cash in"
    '
    'TradeClientConsole
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(792, 456)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.PanelFX1)
    Me.Controls.Add(Me.panTicker)
    Me.Controls.Add(Me.CCYTrader4)
    Me.Controls.Add(Me.CCYTrader3)
    Me.Controls.Add(Me.CCYTrader2)
    Me.Controls.Add(Me.CCYTrader1)
    Me.Controls.Add(Me.myTabs)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MaximumSize = New System.Drawing.Size(800, 490)
    Me.MinimumSize = New System.Drawing.Size(800, 490)
    Me.Name = "TradeClientConsole"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Pip Trader"
    Me.myTabs.ResumeLayout(False)
    Me.tabOrders.ResumeLayout(False)
    CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabClosed.ResumeLayout(False)
    CType(Me.ClosedOrderGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabChart.ResumeLayout(False)
    Me.tabTradeHistory.ResumeLayout(False)
    CType(Me.TradeHistoryChart, System.ComponentModel.ISupportInitialize).EndInit()
    Me.panTicker.ResumeLayout(False)
    Me.PanelFX1.ResumeLayout(False)
    Me.Panel2.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
