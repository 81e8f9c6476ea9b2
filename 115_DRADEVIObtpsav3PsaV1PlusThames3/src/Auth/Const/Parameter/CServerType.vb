' Shared strings naming each authentication server kind, plus EMP for a blank value.
Namespace Auth.Const.Parameter
Public Class CServerType
    ' サーバー種別定義
    Public Shared EMP As String = ""
    Public Shared ACTIVEDIRECTORY As String = "ActiveDirectory"
    Public Shared NTLM As String = "NTLM"
    Public Shared NDS As String = "NDS"
End Class
End Namespace
