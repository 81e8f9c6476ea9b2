' Converts V5.0 user-authentication settings to V2.0 by passing each object through three
' converters in order: V5.0 to V3.0, V3.0 to V2.3, then V2.3 to V2.0. The first two stages get
' Nothing as their destination, and only the last stage receives the caller's dest.
Imports DataObject20UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObject50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Imports DataObject30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Imports DataConvert30UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth
Imports DataConvertV23UserAuth = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Imports DataConvert53UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.UserAuth
Imports DataConvert50UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.UserAuth

Namespace V50toV20.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObject50UserAuth.CAuthSetting, ByRef dest As DataObject20UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObject20UserAuth.CAuthSetting
            ' IsNeedTrack is given to the V5.0 stage only. The caller's ByRef dest is handed on to
            ' the final V2.3 to V2.0 stage, and that stage's result is returned.
            Return DataConvertV23UserAuth.CAuthSetting.ConvertItem(DataConvert30UserAuth.CAuthSetting.ConvertItem(DataConvert53UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObject50UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject20UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain info goes through the same three stages with no destination or flag.
            Return DataConvertV23UserAuth.CAuthSetting.ConvertList(DataConvert30UserAuth.CAuthSetting.ConvertList(DataConvert53UserAuth.CAuthSetting.ConvertList(source)))
        End Function
    End Class
End Namespace
