' Client-side enumerations for login outcomes, trade sizing, order kind and state, close reasons,
' stored login fields and currency pairs; none sets explicit values, so each counts from zero in
' declaration order.
Option Strict On
Imports FXClientControls.garletra.trade
''' <summary>
''' SystemError is zero, so it is the value an unassigned result holds.
''' </summary>
Public Enum PlatformLoginResult
    SystemError
    AuthServerNotFound
    AuthServerFailed
    TradeEngineNotFound
    LoginFailed
    TradeEngineFound
End Enum

Public Enum TradeSizeMode
    PipValue
    TradeSize
End Enum

Public Enum TradeOrderType
    B
    S
End Enum
Public Enum TradeOrderStatus
    Init
    Open
    Closed
    Rejected
    Failed
End Enum
Public Enum TradeOrderCloseReason
    NoClose
    ErrUnknown
    MinExit
    MaxExit
    Expire
    AccountEquity
    CustomerRequest
End Enum
Public Enum LoginInfoType
    Password
    UserID
    StorePassword
    StoreUserID
End Enum
Public Enum CCYID
    EURUSD
    GBPUSD
    USDJPY
    USDCHF
    GBPJPY
    GBPCHF
    EURGBP
    EURCHF
    EURJPY
    CHFJPY
End Enum
