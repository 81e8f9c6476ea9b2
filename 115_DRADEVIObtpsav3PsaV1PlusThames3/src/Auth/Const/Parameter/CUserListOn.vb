' On and Off strings for the user-list setting, plus EMP for blank.
Namespace Auth.Const.Parameter
Public Class CUserListOn
    ' 空欄定義
    Public Shared EMP As String = ""
    ' ユーザー制限一覧表示設定定義
    Public Shared ONN As String = "On"
    Public Shared OFF As String = "Off"
End Class
End Namespace
