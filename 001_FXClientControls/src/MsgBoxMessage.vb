''' <summary>
''' Bundles a title, body text and MsgBoxStyle so that one message can be passed around and
''' shown later as a single value.
''' </summary>
Public Class MsgBoxMessage
    Public MsgTitle As String
    Public MsgBody As String
    Public MsgStyle As MsgBoxStyle
    Public Sub New(ByVal body As String, ByVal title As String, ByVal style As MsgBoxStyle)
        MsgTitle = title
        MsgBody = body
        MsgStyle = style
    End Sub

End Class
