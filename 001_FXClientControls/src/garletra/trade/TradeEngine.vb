Option Strict On
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace garletra.trade

    ''' <summary>
    ''' XmlSerializer writes these members by name in the service's namespace, so renaming one
    ''' breaks matching with server data.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://garletra.com/TradeEngine")> _
    Public Enum LoginResult

        ''' <summary>
        ''' As the first member it has value 0, the default for an unset LoginResult.
        ''' </summary>
        ErrUnknown

        AlreadyLoggedIn

        OK
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://garletra.com/TradeEngine")> _
    Public Enum PostMessageCommand

        ''' <summary>
        ''' Brackets let the keyword Continue serve as a member name.
        ''' </summary>
        [Continue]

        LogoutUser

        DownloadUpdate

        ExitApp
    End Enum


    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://garletra.com/TradeEngine")> _
    Public Enum MessageButtons

        OKOnly

        OKCancel

        YesNo
    End Enum

End Namespace
