' Mode label strings for DI3510F. The scan destinations use upper-case spellings. Each URL
' destination has two forms, one joined with & and one with +, and each spelling gets its own
' constant. HDD alone keeps the mixed-case ScanToHDD spelling that the CN3101E and TSS2 tables
' use. The scanner and G3 line labels sit beside E-mail and LAN-FAX.
Namespace Constant.DI3510F
Public Class ComMode

    '****************
    ' PC(Email)
    '****************
    Public Const PC_EMAIL As String = "PC(Email)"
    '****************
    ' SCANTOFTP(SERVER)
    '****************
    Public Const FTP_SERVER As String = "SCANTOFTP(SERVER)"
    '****************
    ' SCANTOFTP(SERVER)&URL
    '****************
    Public Const FTP_SERVER_URL1 As String = "SCANTOFTP(SERVER)&URL"
    '****************
    ' SCANTOFTP(SERVER)+URL
    '****************
    Public Const FTP_SERVER_URL2 As String = "SCANTOFTP(SERVER)+URL"
    '****************
    ' SCANTOFTP(CLIENT)
    '****************
    Public Const FTP_CLIENT As String = "SCANTOFTP(CLIENT)"
    '****************
    ' SCANTOHDD
    '****************
    Public Const HDD As String = "ScanToHDD"
    '****************
    ' SCANTOHDD&URL
    '****************
    Public Const HDD_URL1 As String = "SCANTOHDD&URL"
    '****************
    ' SCANTOHDD+URL
    '****************
    Public Const HDD_URL2 As String = "SCANTOHDD+URL"
    '****************
    ' Scanner
    '****************
    '1.5.3 
    Public Const SCANNER As String = "Scanner"
    '****************
    ' G3
    '****************
    '1.5.3 
    Public Const G3 As String = "G3"
    '****************
    ' G3-1
    '****************
    '1.5.3 
    Public Const G3_1 As String = "G3-1"
    '****************
    ' G3-2
    '****************
    '1.5.3 
    Public Const G3_2 As String = "G3-2"
    '****************
    ' E-mail
    '****************
    Public Const EMAIL As String = "E-mail"
    '****************
    ' LAN-FAX
    '****************
    Public Const LAN_FAX As String = "LAN-FAX"
    '****************

End Class
End Namespace
