' Static wrappers that forward the edit and error state of the LDAP card-search setting and the
' easy-login setting to those objects' own IsEdited and IsError.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace Utility
    ''' <summary>
    ''' The state of the LDAP search (card information) and of the easy-login server settings.
    ''' </summary>
    Public Class CAuthLdapServerSetting
        Public Shared Function IsEdited(ByVal objAuthDataSearch As CAuthDataSearch) As Boolean
            Return objAuthDataSearch.IsEdited()
        End Function
        Public Shared Function IsError(ByVal objAuthDataSearch As CAuthDataSearch) As Boolean
            Return objAuthDataSearch.IsError()
        End Function
    End Class

    ''' <summary>
    ''' Same pattern for the easy-login setting: each call returns the object's own flag unchanged,
    ''' giving callers one static entry point per setting type.
    ''' </summary>
    Public Class CPrintEasyAuthServerSetting
        Public Shared Function IsEdited(ByVal objPrintEasyAuthentication As CPrintEasyAuthentication) As Boolean
            Return objPrintEasyAuthentication.IsEdited()
        End Function
        Public Shared Function IsError(ByVal objPrintEasyAuthentication As CPrintEasyAuthentication) As Boolean
            Return objPrintEasyAuthentication.IsError()
        End Function
    End Class
End Namespace
