' Mode label strings for CN3102Pro, a four-value subset of the CN3101E table: PC e-mail, FTP
' server, hard disk and Internet Fax, with no URL or client forms.
Namespace Constant.CN3102Pro
Public Class ComMode

    '****************
    ' PC(Email)
    '****************
    Public Const EMAIL As String = "PC(Email)"
    '****************
    ' ScanToFTP(Server)
    '****************
    Public Const FTP_SERVER As String = "ScanToFTP(Server)"
    '****************
    ' ScanToHDD
    '****************
    Public Const HDD As String = "ScanToHDD"
    '****************
    ' Internet Fax
    '****************
    Public Const FAX As String = "Internet Fax"
    '****************

End Class
End Namespace
