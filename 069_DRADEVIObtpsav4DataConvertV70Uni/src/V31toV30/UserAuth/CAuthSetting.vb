' Forwards the version 3.1 to 3.0 authentication-setting conversions to DataConvertV31's V31toV30
' CAuthSetting and passes their results back unchanged.
#Region " CAuthSetting "

Namespace V31toV30.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' dest is ByRef and passed straight through, so any handling of Nothing belongs to the
            ' called method.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info object is forwarded on its own, without a dest.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace

#End Region
