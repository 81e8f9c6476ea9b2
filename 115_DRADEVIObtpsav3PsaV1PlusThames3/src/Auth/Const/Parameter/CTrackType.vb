' Group-limit strings None and Account, plus EMP for a blank field.
Namespace Auth.Const.Parameter
Public Class CTrackType
    ' 空欄定義
    Public Shared EMP As String = ""         ' 空白：-
    ' 認証制限定義
    Public Shared NONE As String = "None"
    Public Shared ACCOUNT As String = "Account"
End Class
End Namespace
