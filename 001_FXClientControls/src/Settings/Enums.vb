' Enumerations naming stored user fields, server roles and three numbered server slots, each
' counting from zero.
Namespace Settings
Public Enum UserKeys
    UserID
    Password
    AccountID
    AccountNo
End Enum
Public Enum ServerKeys
    Root
    QuoteFeed
    TradeServer
    FTPUpdate
End Enum
Public Enum ServerNo
    One
    Two
    Three
End Enum
End Namespace
