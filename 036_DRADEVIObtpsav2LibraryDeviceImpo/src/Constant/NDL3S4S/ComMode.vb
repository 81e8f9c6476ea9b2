' Mode label strings for NDL3S4S address data, with the same values as the A4MFCS table: E-mail,
' Fax, Group and Program.
Namespace Constant.NDL3S4S
Public Class ComMode

    '****************
    '****************
    ' E-mail
    '****************
    Public Const EMAIL As String = "E-mail"
    '****************
    ' Fax
    '****************
    '1.5.3 変更
    Public Const FAX As String = "Fax"
    '****************
    '1.5.3 追加（プログラム名は、アドレス帳カウントNo．＝’W‘　で識別された項目名）
    ' グループ
    Public Const GROUP As String = "Group"
    ' （プログラム名）
    Public Const PROGRAM As String = "Program"
    '****************

End Class
End Namespace
