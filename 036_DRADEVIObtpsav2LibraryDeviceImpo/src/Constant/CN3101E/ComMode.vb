' Mode label strings for CN3101E: PC e-mail, three FTP server and client forms, two hard-disk
' forms, and Internet Fax. The values use mixed case with literal parentheses and ampersands. The
' TSS2 table holds the same seven strings.
Namespace Constant.CN3101E
Public Class ComMode
    '****************
    '1.5.3 変更
    '****************
    ' PC(Email)
    '****************
    Public Const EMAIL As String = "PC(Email)"
    '****************
    ' ScanToFTP(Server)
    '****************
    Public Const FTP_SERVER As String = "ScanToFTP(Server)"
    '****************
    ' ScanToFTP(Server)&URL
    '****************
    Public Const FTP_SERVER_URL As String = "ScanToFTP(Server)&URL"
    '****************
    ' ScanToFTP(Client)
    '****************
    Public Const FTP_CLIENT As String = "ScanToFTP(Client)"
    '****************
    ' ScanToHDD
    '****************
    Public Const HDD As String = "ScanToHDD"
    '****************
    ' ScanToHDD&URL
    '****************
    Public Const HDD_URL As String = "ScanToHDD&URL"
    '****************
    ' Internet Fax
    '****************
    Public Const FAX As String = "Internet Fax"
    '****************
End Class
End Namespace
