' On and Off strings for printing jobs with no group, plus EMP for blank.
Namespace Auth.Const.Parameter
Public Class CNoTrackPrintOn
    ' 空欄定義
    Public Shared EMP As String = ""
    ' 追跡なしジョブの印刷可否設定定義
    Public Shared ONN As String = "On"
    Public Shared OFF As String = "Off"
End Class
End Namespace
