' Mode labels for A4MFCS address data, as plain strings: E-mail and Fax, plus Group and Program
' entries. The NDL3S4S table holds the same four values.
Namespace Constant.A4MFCS
Public Class ComMode
    '****************
    ' E-mail
    '****************
    Public Const EMAIL As String = "E-mail"
    '****************
    ' Fax
    '****************
    Public Const FAX As String = "Fax"
    '****************
    '1.5.3 追加（プログラム名は、アドレス帳カウントNo．＝’W‘　で識別された項目名）
    '****************
    ' グループ
    '****************
    Public Const GROUP As String = "Group"
    '****************
    ' （プログラム名）
    '****************
    Public Const PROGRAM As String = "Program"
    '****************

End Class
End Namespace
