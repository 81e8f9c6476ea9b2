
Namespace V322toV30.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV322 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
