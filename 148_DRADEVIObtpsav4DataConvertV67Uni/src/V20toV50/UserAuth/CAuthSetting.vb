' Converts authentication settings and Active Directory domain information from V20 to V50 objects
' by passing each through the V20-to-V23 and V23-to-V30 converters and then the V30-to-V50
' converter. The intermediate steps receive Nothing as the destination, so only the last step sees
' the caller's dest.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Common.Common
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV67

Namespace V20toV50.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' The order is fixed because each converter accepts only the object version that the
            ' previous step produced.
            Dim tempV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim temp As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(tempV23, Nothing)
            ' The result comes from the V30-to-V50 converter, and because dest is ByRef that
            ' converter can replace the caller's reference.
            Return UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(temp, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This is the same three-step chain as ConvertItem, applied to a single domain info
            ' object.
            Dim tempV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Dim temp As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(tempV23, Nothing)
            Return UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(temp, dest)
        End Function
    End Class
End Namespace
