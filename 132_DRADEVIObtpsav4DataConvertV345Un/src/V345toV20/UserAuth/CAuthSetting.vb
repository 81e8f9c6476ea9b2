' Adapts V345 user-auth settings and Active Directory domain info to V20 by chaining the
' V345toV30, V30toV23 and V23toV20 converters, so no field mapping lives here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As V2.DataObject.Device.UserAuth.CAuthSetting) As DataObject.Device.UserAuth.CAuthSetting

            ' Both inner stages are given Nothing as their target; only the last, V23toV20, stage
            ' receives the caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(UnityToUnity.V345toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V345toV30.UserAuth.CAuthSetting.ConvertList(source)))
        End Function
    End Class
End Namespace
