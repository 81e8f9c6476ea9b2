' Mode label strings for TSS2, equal one for one to the CN3101E table: PC e-mail, three FTP forms,
' two hard-disk forms and Internet Fax. They are spelled with mixed case, parentheses and &
' exactly as written here.
Namespace Constant.TSS2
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
