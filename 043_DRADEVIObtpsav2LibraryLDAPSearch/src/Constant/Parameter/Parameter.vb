' Holds string values used for LDAP searches: provider protocol prefixes, directory attribute
' names and authentication mode names. They are Shared fields rather than Const, so code with
' access can reassign them at run time.
Namespace Constant.Parameter
    Friend Class ProviderProtocol
        ''' <summary>
        ''' Each prefix includes the scheme and "://", so a host or path can be appended to it
        ''' straight away.
        ''' </summary>
        Friend Shared LDAP As String = "LDAP://"
        Friend Shared WINNT As String = "WinNT://"
        Friend Shared NDS As String = "NDS://"
        Friend Shared NWCOMPAT As String = "NWCOMPAT://"
        Friend Shared IIS As String = "IIS://"
    End Class

    Public Class Attributes
        Public Shared CN As String = "CN"
        Public Shared MAIL As String = "mail"
        Public Shared OU As String = "Ou"
        Public Shared SN As String = "Sn"
        Public Shared Uid As String = "uid"
        Public Shared GIVENNAME As String = "givenName"
        Public Shared DEPARTMENT As String = "department"
        Public Shared TELEPHONE_NUMBER As String = "telephoneNumber"
        Public Shared FACSIMILE_TELEPHONE_NUMBER As String = "facsimiletelephoneNumber"
        Public Shared PKIUSER As String = "usercertificate"
        Public Shared OU2 As String = "Ou2"
    End Class

    Public Class ProviderAuthentication
        Public Shared ANONYMOUS As String = "Anonymous"
        Public Shared SIMPLE As String = "Simple"
        Public Shared [NTLM] As String = "NTLM"
    End Class
End Namespace
