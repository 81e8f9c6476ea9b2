' Defines fixed string values that name each send mode and each communications line option. The
' SENDMODE_ and COMMLINE_ prefixes keep the two groups apart, and no two constants share a value.
Option Strict On
Option Explicit On

Namespace Common.Const.V1
    ''' <summary>
    ''' Only Public Const String members are declared, so each value is fixed at compile time and
    ''' copied into any assembly that uses it. Changing a value means rebuilding those assemblies.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>Fax</summary>
        Public Const SENDMODE_FAX As String = "Fax"
        ''' <summary>Ifax</summary>
        Public Const SENDMODE_IFAX As String = "Ifax"
        ''' <summary>e-mail</summary>
        Public Const SENDMODE_EMAIL As String = "Email"
        ''' <summary>ftp</summary>
        Public Const SENDMODE_FTP As String = "Ftp"
        ''' <summary>smb</summary>
        Public Const SENDMODE_SMB As String = "Smb"
        ''' <summary>Box</summary>
        Public Const SENDMODE_BOX As String = "Box"
        ''' <summary>BoxBody</summary>
        Public Const SENDMODE_BOX_BODY As String = "BoxBody"
        ''' <summary>BoxFiery</summary>
        Public Const SENDMODE_BOXFIERY As String = "BoxFiery"

        ''' <summary>None (Communications line)</summary>
        Public Const COMMLINE_NONE As String = "None"

        ''' <summary>Line 1 (Communications line)</summary>
        Public Const COMMLINE_LINE1 As String = "Line1"

        ''' <summary>Line 2 (Communications line)</summary>
        Public Const COMMLINE_LINE2 As String = "Line2"

    End Class
End Namespace
