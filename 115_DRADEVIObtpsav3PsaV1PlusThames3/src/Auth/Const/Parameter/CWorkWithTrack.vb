' On and Off strings for group limits under authentication, plus EMP for blank.
Namespace Auth.Const.Parameter
Public Class CWorkWithTrack
    ' 空欄定義
    Public Shared EMP As String = ""
    ' 認証有効時の部門管理制限設定定義
    Public Shared ONN As String = "On"
    Public Shared OFF As String = "Off"
End Class
End Namespace
