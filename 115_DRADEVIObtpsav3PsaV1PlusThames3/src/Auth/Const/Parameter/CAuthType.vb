' Shared strings naming each authentication method, plus EMP for a blank field.
Namespace Auth.Const.Parameter
Public Class CAuthType

	' 空欄定義
	Public Shared EMP As String = ""         ' 空白：-
	' 認証方式定義
	Public Shared NONE As String = "None"
	Public Shared SERVER As String = "Server"
	Public Shared DEVICE As String = "Device"

End Class
End Namespace
