' Format version tags: VER20 goes with the shorter Auth title row, and VER21 and VER22 go with the
' longer one.
Namespace Auth.Const.Parameter
Public Class CFileHeadVersion
    ' 各ファイルのバージョン
    Public Shared Ver20 As String = "VER20"
    Public Shared Ver21 As String = "VER21"
    Public Shared Ver22 As String = "VER22"
End Class
End Namespace
