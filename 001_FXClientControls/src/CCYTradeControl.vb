Imports System.Drawing.Drawing2D

''' <summary>
''' Dealing tile built from two PanelFX strips: panCCY holds the quote labels and the SELL and BUY
''' labels that act as buttons, and panSize holds the trade size with its up and down images. The
''' host sets CCY before the control loads, pushes prices through PipValues, and listens to
''' BuyClick, SellClick and TradeSizeChange. Shared state runs from myCCY and myTradeSizeIdx into
''' the labels.
''' </summary>
Public Class CCYTradeControl

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Colours written here override whatever InitializeComponent set. They go straight onto the
    ''' child labels, so the restore colours used by the mouse-leave handlers come only from the
    ''' SellBtn_ and BuyBtn_ colour properties and otherwise keep their declared defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        CCYTitle.BackColor = Color.FromArgb(-5658199)
        CCYTitle.ForeColor = Color.Black
        TradeSizeTitle.BackColor = CCYTitle.BackColor
        TradeSizeTitle.ForeColor = CCYTitle.ForeColor
        SellFull.BackColor = Color.FromArgb(-16763852)
        SellFull.ForeColor = Color.White
        SellBig.BackColor = Color.FromArgb(-3352874)
        SellBig.ForeColor = Color.FromArgb(-16763852)
        SellBtn.BackColor = Color.FromArgb(-16763852)
        SellBtn.ForeColor = Color.White
        BuyFull.BackColor = Color.FromArgb(-11889516)
        BuyFull.ForeColor = Color.White
        BuyBig.BackColor = Color.FromArgb(-2364694)
        BuyBig.ForeColor = Color.FromArgb(-11889516)
        BuyBtn.BackColor = Color.FromArgb(-11889516)
        BuyBtn.ForeColor = Color.White
        MyBase.Refresh()
    End Sub

#End Region

#Region " Public Interface "

    ''' <summary>
    ''' Pass-through properties like this one let a host or designer restyle a child control without
    ''' reaching into the Friend fields.
    ''' </summary>
    Public Property CCYPanel_BackColor() As Color
        Get
            Return Me.panCCY.BackColor
        End Get
        Set(ByVal Value As Color)
            Me.panCCY.BackColor = Value
        End Set
    End Property

    Public Property TradeSizePanel_BackColor() As Color
        Get
            Return Me.panSize.BackColor
        End Get
        Set(ByVal Value As Color)
            Me.panSize.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning only repoints the panCCY field; the panel already placed in this control's
    ''' Controls collection stays where it is.
    ''' </summary>
    Public Property CCYPanel() As PanelFX
        Get
            Return panCCY
        End Get
        Set(ByVal Value As PanelFX)
            panCCY = Value
        End Set
    End Property

    Public Property TradeSizePanel() As PanelFX
        Get
            Return panSize
        End Get
        Set(ByVal Value As PanelFX)
            panSize = Value
        End Set
    End Property

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            MyBase.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The trade-size title strip is kept in the same fore colour as the currency title, so one
    ''' setting restyles both header strips.
    ''' </summary>
    Public Property CCYTitle_ForeColor() As Color
        Get
            Return CCYTitle.ForeColor
        End Get
        Set(ByVal Value As Color)
            CCYTitle.ForeColor = Value
            TradeSizeTitle.ForeColor = CCYTitle.ForeColor
        End Set
    End Property
    ''' <summary>
    ''' Mirrors the back colour onto TradeSizeTitle for the same reason as the fore colour above.
    ''' </summary>
    Public Property CCYTitle_BackColor() As Color
        Get
            Return CCYTitle.BackColor
        End Get
        Set(ByVal Value As Color)
            CCYTitle.BackColor = Value
            TradeSizeTitle.BackColor = CCYTitle.BackColor
        End Set
    End Property
    Public Property SellFull_ForeColor() As Color
        Get
            Return SellFull.ForeColor
        End Get
        Set(ByVal Value As Color)
            SellFull.ForeColor = Value
        End Set
    End Property
    Public Property SellFull_BackColor() As Color
        Get
            Return SellFull.BackColor
        End Get
        Set(ByVal Value As Color)
            SellFull.BackColor = Value
        End Set
    End Property
    Public Property SellBig_ForeColor() As Color
        Get
            Return SellBig.ForeColor
        End Get
        Set(ByVal Value As Color)
            SellBig.ForeColor = Value
        End Set
    End Property
    Public Property SellBig_BackColor() As Color
        Get
            Return SellBig.BackColor
        End Get
        Set(ByVal Value As Color)
            SellBig.BackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Besides recolouring the label, stores the colour in mySellBtnForeColor so SellBtn_MouseLeave
    ''' can restore it after a hover.
    ''' </summary>
    Public Property SellBtn_ForeColor() As Color
        Get
            Return SellBtn.ForeColor
        End Get
        Set(ByVal Value As Color)
            SellBtn.ForeColor = Value
            mySellBtnForeColor = Value
        End Set
    End Property
    Public Property SellBtn_BackColor() As Color
        Get
            Return SellBtn.BackColor
        End Get
        Set(ByVal Value As Color)
            SellBtn.BackColor = Value
            mySellBtnBackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored only; it takes effect the next time the mouse enters SellBtn.
    ''' </summary>
    Public Property SellBtn_HooverForeColor() As Color
        Get
            Return mySellBtnHooverForeColor
        End Get
        Set(ByVal Value As Color)
            mySellBtnHooverForeColor = Value
        End Set
    End Property
    Public Property SellBtn_HooverBackColor() As Color
        Get
            Return mySellBtnHooverBackColor
        End Get
        Set(ByVal Value As Color)
            mySellBtnHooverBackColor = Value
        End Set
    End Property
    Public Property BuyFull_ForeColor() As Color
        Get
            Return BuyFull.ForeColor
        End Get
        Set(ByVal Value As Color)
            BuyFull.ForeColor = Value
        End Set
    End Property
    Public Property BuyFull_BackColor() As Color
        Get
            Return BuyFull.BackColor
        End Get
        Set(ByVal Value As Color)
            BuyFull.BackColor = Value
        End Set
    End Property
    Public Property BuyBig_ForeColor() As Color
        Get
            Return BuyBig.ForeColor
        End Get
        Set(ByVal Value As Color)
            BuyBig.ForeColor = Value
        End Set
    End Property
    Public Property BuyBig_BackColor() As Color
        Get
            Return BuyBig.BackColor
        End Get
        Set(ByVal Value As Color)
            BuyBig.BackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Also kept in myBuyBtnForeColor, which BuyBtn_MouseLeave reapplies when the hover ends.
    ''' </summary>
    Public Property BuyBtn_ForeColor() As Color
        Get
            Return BuyBtn.ForeColor
        End Get
        Set(ByVal Value As Color)
            BuyBtn.ForeColor = Value
            myBuyBtnForeColor = Value
        End Set
    End Property
    Public Property BuyBtn_BackColor() As Color
        Get
            Return BuyBtn.BackColor
        End Get
        Set(ByVal Value As Color)
            BuyBtn.BackColor = Value
            myBuyBtnBackColor = Value
        End Set
    End Property
    Public Property BuyBtn_HooverForeColor() As Color
        Get
            Return myBuyBtnHooverForeColor
        End Get
        Set(ByVal Value As Color)
            myBuyBtnHooverForeColor = Value
        End Set
    End Property
    Public Property BuyBtn_HooverBackColor() As Color
        Get
            Return myBuyBtnHooverBackColor
        End Get
        Set(ByVal Value As Color)
            myBuyBtnHooverBackColor = Value
        End Set
    End Property
    Public Property UpBtn_BackColor() As Color
        Get
            Return UpBtn.BackColor
        End Get
        Set(ByVal Value As Color)
            UpBtn.BackColor = Value
        End Set
    End Property
    Public Property UpBtn_ForeColor() As Color
        Get
            Return UpBtn.ForeColor
        End Get
        Set(ByVal Value As Color)
            UpBtn.ForeColor = Value
        End Set
    End Property
    Public Property DownBtn_BackColor() As Color
        Get
            Return DownBtn.BackColor
        End Get
        Set(ByVal Value As Color)
            DownBtn.BackColor = Value
        End Set
    End Property
    Public Property UpBtn_Image() As Image
        Get
            Return UpBtn.Image
        End Get
        Set(ByVal Value As Image)
            UpBtn.Image = Value
        End Set
    End Property
    Public Property DownBtn_Image() As Image
        Get
            Return DownBtn.Image
        End Get
        Set(ByVal Value As Image)
            DownBtn.Image = Value
        End Set
    End Property
    Public Property DownBtn_ForeColor() As Color
        Get
            Return DownBtn.ForeColor
        End Get
        Set(ByVal Value As Color)
            DownBtn.ForeColor = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return CCYTitle.Text
        End Get
        Set(ByVal Value As String)
            CCYTitle.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept in myTradeSizeTitle because TradeSize mode overwrites the label with "TRADE SIZE", and
    ''' PipValue mode puts this text back from the field.
    ''' </summary>
    Public Property SizeTitle() As String
        Get
            Return TradeSizeTitle.Text
        End Get
        Set(ByVal Value As String)
            myTradeSizeTitle = Value
            TradeSizeTitle.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Only read by ResetQuotes, which inserts it between the two three-letter codes, so a change
    ''' shows after the next reset.
    ''' </summary>
    Public Property CCYTitleDelemitter() As String
        Get
            Return myCCYTitleDelemitter
        End Get
        Set(ByVal Value As String)
            myCCYTitleDelemitter = Value
        End Set
    End Property

    ''' <summary>
    ''' Re-renders the size label at the current index, which also raises TradeSizeChange. For
    ''' example, symbol "$" at a shown size of 40000 gives "$40,000".
    ''' </summary>
    Public Property TradeCurrencySymbol() As String
        Get
            Return myTradeCurrencySymbol
        End Get
        Set(ByVal Value As String)
            myTradeCurrencySymbol = Value
            HandleTradeSizeChange(myTradeSizeIdx)
        End Set
    End Property

    ''' <summary>
    ''' Order matters here. myDecimalPos is derived from myCCY, so CCY must already be set, and
    ''' ResetQuotes then writes the title and placeholder quotes. HandleTradeSizeChange(0) starts at
    ''' the smallest pip value. The designer leaves the timer enabled, so it is stopped here until a
    ''' trade click starts it.
    ''' </summary>
    Private Sub CCYTradeControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This is the only place myDecimalPos is computed, so setting CCY after Load leaves the
        ' old decimal position in use by PipValues.
        myDecimalPos = myDigitsBeforeDecimal(myCCY)

        ResetQuotes()

        Me.HandleTradeSizeChange(0)

        Me.tmrTradeButtonEnabler.Stop()
        Me.tmrTradeButtonEnabler.Interval = myTradeButtonEnablerInterval
    End Sub

    ''' <summary>
    ''' Valid values are 0 to 9, indexing the parallel arrays myCCYTitle and myDigitsBeforeDecimal.
    ''' </summary>
    Public Property CCY() As Integer
        Get
            Return myCCY
        End Get
        Set(ByVal Value As Integer)
            ' An out-of-range value only breaks into the debugger and is still stored; the array
            ' lookups in Load or ResetQuotes then throw.
            If (Value < myCCYTitle.GetLowerBound(0) Or Value > myCCYTitle.GetUpperBound(0)) Then
                Diagnostics.Debugger.Break()
            End If
            myCCY = Value
        End Set
    End Property

    Public ReadOnly Property SellPips() As Integer
        Get
            Return mySellPips
        End Get
    End Property

    Public ReadOnly Property BuyPips() As Integer
        Get
            Return myBuyPips
        End Get
    End Property

    ''' <summary>
    ''' Prices arrive as integers without a decimal point. The last two digits fill the big labels,
    ''' and myDecimalPos says where the point goes in the full labels. With CCY 0 (one digit before
    ''' the point), 12345 shows as "1.2345" with big "45". With CCY 2 (three digits), 10845 shows as
    ''' "108.45".
    ''' </summary>
    Public Sub PipValues(ByVal sellPips As Integer, ByVal buyPips As Integer, Optional ByVal enableTrading As Boolean = True)
        Try
            mySellPips = sellPips
            myBuyPips = buyPips

            Dim s As String, pb As String

            s = mySellPips.ToString
            pb = myBuyPips.ToString

            ' A value with fewer than two digits, or fewer digits than myDecimalPos, makes
            ' Substring throw. The Catch then shows placeholders and turns trading off until the
            ' next good quote.
            SellBig.Text = s.Substring(s.Length - 2, 2)
            BuyBig.Text = pb.Substring(pb.Length - 2, 2)
            SellFull.Text = s.Substring(0, myDecimalPos) & "." & s.Substring(myDecimalPos, s.Length - myDecimalPos)
            BuyFull.Text = pb.Substring(0, myDecimalPos) & "." & pb.Substring(myDecimalPos, pb.Length - myDecimalPos)

            ' Enabling happens only after both quotes have been formatted, so a malformed price
            ' never turns the buttons on.
            TradingEnabled = enableTrading

        Catch ex As Exception
            ResetQuotes()
            TradingEnabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Switching mode recomputes the size at the current index, so the label and title update
    ''' immediately.
    ''' </summary>
    Public Property SizeMode() As TradeSizeMode
        Get
            Return mySizeMode
        End Get
        Set(ByVal Value As TradeSizeMode)
            mySizeMode = Value
            Me.HandleTradeSizeChange(myTradeSizeIdx)
        End Set
    End Property

    ''' <summary>
    ''' The index is clamped to the bounds of myPipValues (0 to 19), so Up at the top and Down at
    ''' the bottom simply redisplay the end value. TradeSizeChange is raised on every call, even
    ''' when the index does not change.
    ''' </summary>
    Public Sub HandleTradeSizeChange(ByVal sizeIdx As Integer)
        'Handles the trade size buttons (up/down)
        'if the sizeChange would mean that the values are off the end of the our table
        'then just return the last value in the row/column

        If (sizeIdx >= myPipValues.GetUpperBound(0)) Then
            myTradeSizeIdx = myPipValues.GetUpperBound(0)
        ElseIf (sizeIdx <= myPipValues.GetLowerBound(0)) Then
            myTradeSizeIdx = myPipValues.GetLowerBound(0)
        Else
            'Set to the Passed Index Value
            myTradeSizeIdx = sizeIdx
        End If

        Select Case mySizeMode
            ' The pip value itself is the size. At index 3 this gives 4, shown as "4".
            Case TradeSizeMode.PipValue
                myTradeSize = myPipValues(myTradeSizeIdx)
                Me.TradeSizeTitle.Text = myTradeSizeTitle

            ' Units are the pip value times 10000. At index 3 this gives 40000, shown as "40,000".
            Case TradeSizeMode.TradeSize
                Me.TradeSizeTitle.Text = "TRADE SIZE"
                myTradeSize = myPipValues(myTradeSizeIdx) * 10000

            ' An unrecognised mode leaves the title alone and shows 0.
            Case Else
                myTradeSize = 0

        End Select

        ' The format groups thousands and always prints at least one digit, so 0 shows as "0".
        Me.TradeSize.Text = myTradeCurrencySymbol & Format(myTradeSize, "#,###,##0")

        RaiseEvent TradeSizeChange(Me, New TradeSizeChangeEventArgs(myTradeSizeIdx))

    End Sub

    ''' <summary>
    ''' In PipValue mode myTradeSize holds the pip value, so it is scaled by 10000 here. Both modes
    ''' therefore report the same units for the same index: index 3 reports 40000 either way.
    ''' </summary>
    Private Sub BuyBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuyBtn.Click
        If (Me.SizeMode = TradeSizeMode.PipValue) Then
            RaiseEvent BuyClick(Me, New TradeClickEventArgs(myTradeSize * 10000, myCCY, myBuyPips))
        Else
            RaiseEvent BuyClick(Me, New TradeClickEventArgs(myTradeSize, myCCY, myBuyPips))
        End If
        ' A disabled Label gets no clicks, so this blocks repeat orders until the timer ticks.
        Me.BuyBtn.Enabled = False
        Me.tmrTradeButtonEnabler.Start()
    End Sub

    ''' <summary>
    ''' Mirrors BuyBtn_Click, sending the sell price with the same size scaling.
    ''' </summary>
    Private Sub SellBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SellBtn.Click
        If (Me.SizeMode = TradeSizeMode.PipValue) Then
            RaiseEvent SellClick(Me, New TradeClickEventArgs(myTradeSize * 10000, myCCY, mySellPips))
        Else
            RaiseEvent SellClick(Me, New TradeClickEventArgs(myTradeSize, myCCY, mySellPips))
        End If
        Me.SellBtn.Enabled = False
        Me.tmrTradeButtonEnabler.Start()
    End Sub

    ''' <summary>
    ''' Stepping goes through HandleTradeSizeChange, so clamping and the TradeSizeChange event apply
    ''' here as well.
    ''' </summary>
    Private Sub UpBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpBtn.Click
        'Trade Size Up
        Me.HandleTradeSizeChange(myTradeSizeIdx + 1)
    End Sub

    Private Sub DownBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownBtn.Click
        'Trade Size Down
        Me.HandleTradeSizeChange(myTradeSizeIdx - 1)
    End Sub

    ''' <summary>
    ''' Restores the colours stored by the BuyBtn_ colour properties, undoing the hover colours set
    ''' on MouseEnter.
    ''' </summary>
    Private Sub BuyBtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuyBtn.MouseLeave
        Me.BuyBtn.BackColor = myBuyBtnBackColor
        Me.BuyBtn.ForeColor = myBuyBtnForeColor
    End Sub

    Private Sub BuyBtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuyBtn.MouseEnter
        Me.BuyBtn.BackColor = myBuyBtnHooverBackColor
        Me.BuyBtn.ForeColor = myBuyBtnHooverForeColor
    End Sub

    ''' <summary>
    ''' Hover colours come from the SellBtn_Hoover properties, which default to white and black.
    ''' </summary>
    Private Sub SellBtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SellBtn.MouseEnter
        Me.SellBtn.BackColor = mySellBtnHooverBackColor
        Me.SellBtn.ForeColor = mySellBtnHooverForeColor
    End Sub

    Private Sub SellBtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SellBtn.MouseLeave
        Me.SellBtn.BackColor = mySellBtnBackColor
        Me.SellBtn.ForeColor = mySellBtnForeColor
    End Sub

    ''' <summary>
    ''' Fires once per trade click, after myTradeButtonEnablerInterval milliseconds, and re-enables
    ''' both buttons unless trading is suspended. It stops itself so it does not keep ticking.
    ''' </summary>
    Private Sub tmrTradeButtonEnabler_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrTradeButtonEnabler.Tick
        SellBtn.Enabled = myTradingEnabled
        BuyBtn.Enabled = myTradingEnabled
        tmrTradeButtonEnabler.Stop()
    End Sub

    ''' <summary>
    ''' Shows placeholder quotes and rebuilds the title from myCCY. It does not touch the TradeSize
    ''' label, and the size it stores is the one that label shows for the current index.
    ''' </summary>
    Public Sub ResetQuotes()
        myTradeSize = myPipValues(myTradeSizeIdx) * If(mySizeMode = TradeSizeMode.TradeSize, 10000, 1)
        ' With delimiter "/", "EURUSD" becomes "EUR/USD". An empty delimiter shows the six letters
        ' unchanged.
        If (myCCYTitleDelemitter.Length) > 0 Then
            Dim temp As String
            temp = myCCYTitle(myCCY)
            CCYTitle.Text = temp.Substring(0, 3) & myCCYTitleDelemitter & temp.Substring(3, 3)
        Else
            CCYTitle.Text = myCCYTitle(myCCY)
        End If
        SellFull.Text = "--.---"
        SellBig.Text = "--"
        BuyFull.Text = "--.---"
        BuyBig.Text = "--"
    End Sub

    ''' <summary>
    ''' Default False. PipValues sets it on each quote, so a host can suspend trading by passing
    ''' enableTrading False.
    ''' </summary>
    Public Property TradingEnabled() As Boolean
        Get
            Return myTradingEnabled
        End Get
        Set(ByVal Value As Boolean)
            myTradingEnabled = Value

            ' During the lockout after a trade click the timer's tick enables the buttons.
            SellBtn.Enabled = myTradingEnabled And Not tmrTradeButtonEnabler.Enabled
            BuyBtn.Enabled = myTradingEnabled And Not tmrTradeButtonEnabler.Enabled
        End Set
    End Property

    Private Sub CCYTradeControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint


    End Sub
#End Region

#Region " Variables "
    ''' <summary>
    ''' Indexed by myCCY, and parallel to myDigitsBeforeDecimal; both arrays must keep the same
    ''' length and order.
    ''' </summary>
    Private myCCYTitle() As String = New String() {"EURUSD", "GBPUSD", "USDJPY", "USDCHF", "GBPJPY", "GBPCHF", "EURGBP", "EURCHF", "EURJPY", "CHFJPY"}                                                             'This CONTAINS THE CCYs NAMES ("GBPUSD", "EURUSD" etc)
    ''' <summary>
    ''' Gives the digit count before the point in an integer price, which becomes myDecimalPos at
    ''' Load.
    ''' </summary>
    Private myDigitsBeforeDecimal() As Integer = New Integer() {1, 1, 3, 1, 3, 1, 1, 1, 3, 2}                                                                                                                'THIS IS AN ARRAY OF NUMBERS INDICATING THE NUMBER OF DIGITS BEFORE A DECIMAL FOR EACH CCY
    ''' <summary>
    ''' Pip values selectable by myTradeSizeIdx. HandleTradeSizeChange clamps to its bounds, and
    ''' TradeSize mode multiplies an entry by 10000.
    ''' </summary>
    Private myPipValues() As Integer = New Integer() {1, 2, 3, 4, 5, 6, 8, 10, 12, 15, 20, 25, 30, 40, 50, 60, 70, 80, 90, 100}                                                                            'THIS IS THE ARRAY CONTAINING PIP VALUES
    Private mySizeMode As TradeSizeMode = TradeSizeMode.PipValue                                                                                                                                            'THIS SETS THE DEFAULT TO PIP VALUE 
    Private myTradeSize As Integer = 0
    Private myTradeSizeTitle As String = "PIP VALUE"
    Private myTradeSizeIdx As Integer = 0                                                                                                                                                                   'This is the index of the CURRENT pip value
    Private myTradeCurrencySymbol As String = ""
    Private myOuterBorderColor As Color = Color.Black
    Private myInnerBorderColor As Color = Color.White
    Private myTitle As String
    Private myCCYTitleDelemitter As String = ""

    Private myDecimalPos As Integer                                                                                                                                                                         'THIS IS A DERIVED VALUE( BASED UPON myCCY BUT USED VERY MANY TIMES)
    Private myCCY As Integer                                                                                                                                                                                'THIS IS THE ASSOCIATED CCY (INDEX INTO myCCYTitle)
    Private mySellPips As Integer
    Private myBuyPips As Integer

    Private myTradingEnabled As Boolean = False
    ''' <summary>
    ''' Lockout after a trade click, in milliseconds. It is applied to the timer in Load.
    ''' </summary>
    Private myTradeButtonEnablerInterval As Integer = 3000

    Private myBuyBtnHooverBackColor As Color = Color.White                                                                                                                                                                     'THIS IS THE HOOVER BACKGROUND COLOR OF THE BUY LABEL
    Private mySellBtnHooverBackColor As Color = Color.White
    Private myBuyBtnHooverForeColor As Color = Color.Black
    Private mySellBtnHooverForeColor As Color = Color.Black

    Private myBuyBtnBackColor As Color = Color.FromArgb(-11889516)
    Private mySellBtnBackColor As Color = Color.FromArgb(-16763852)
    Private myBuyBtnForeColor As Color = Color.White
    Private mySellBtnForeColor As Color = Color.White

    Private myCCYFrameForeColor As Color = Color.Black
    Private mySizeFrameForeColor As Color = Color.Black

    Private myCCYFrameBackColor As Color = Color.White
    Private mySizeFrameBackColor As Color = Color.White
#End Region

#Region " Events "
    ''' <summary>
    ''' The amount carried depends on SizeMode only through the scaling in the click handlers, so
    ''' hosts always receive units.
    ''' </summary>
    Public Event BuyClick(ByVal sender As Object, ByVal e As TradeClickEventArgs)
    Public Event SellClick(ByVal sender As Object, ByVal e As TradeClickEventArgs)
    ''' <summary>
    ''' Carries the clamped index, not the displayed amount.
    ''' </summary>
    Public Event TradeSizeChange(ByVal sender As Object, ByVal e As TradeSizeChangeEventArgs)
#End Region

End Class
