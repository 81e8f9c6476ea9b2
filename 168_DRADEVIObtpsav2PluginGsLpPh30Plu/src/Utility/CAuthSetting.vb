Namespace Utility
    Public Class CAuthSetting

        ''' <summary>The NTLM domain of the authentication server is written in upper case.</summary>
        Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DataObjectV23.Device.UserAuth.CAuthSetting)
            oAuthSetting.AuthMode.ServerSetting.NtlmDomain = UCase(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
        End Sub

    End Class
End Namespace
