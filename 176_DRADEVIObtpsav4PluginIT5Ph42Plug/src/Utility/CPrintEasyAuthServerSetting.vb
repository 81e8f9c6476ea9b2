Namespace Utility
    ''' <summary>
    ''' The print-easy authentication settings' tree state: the setting's own edit and error state.
    ''' </summary>
    Public Class CPrintEasyAuthServerSetting

        Public Shared Function IsEdited(ByVal objSetting As DataObjectV613.Device.UserAuth.Parameter.CPrintEasyAuthentication) As Boolean
            Return objSetting.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objSetting As DataObjectV613.Device.UserAuth.Parameter.CPrintEasyAuthentication) As Boolean
            Return objSetting.IsError()
        End Function

    End Class
End Namespace
