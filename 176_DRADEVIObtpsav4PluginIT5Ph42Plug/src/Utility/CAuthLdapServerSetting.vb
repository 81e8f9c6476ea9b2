Namespace Utility
    ''' <summary>
    ''' The LDAP authentication server settings' tree state: the data search setting's own edit and error state.
    ''' </summary>
    Public Class CAuthLdapServerSetting

        Public Shared Function IsEdited(ByVal objSetting As DataObjectV613.Device.UserAuth.Parameter.CAuthDataSearch) As Boolean
            Return objSetting.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objSetting As DataObjectV613.Device.UserAuth.Parameter.CAuthDataSearch) As Boolean
            Return objSetting.IsError()
        End Function

    End Class
End Namespace
