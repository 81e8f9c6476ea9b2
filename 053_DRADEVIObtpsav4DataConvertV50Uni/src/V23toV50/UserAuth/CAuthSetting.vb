' Converts V23 user-authentication settings to V50 by running the v3 V23toV30 converter and then
' the v4 V30toV50 converter. The V30 intermediate is created per call and passed straight on.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV50.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' The first hop gets Nothing as its destination, so its return value is the V30
        ''' intermediate. Only the V50 step writes to the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
            Return v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Converts the directory domain info through both hops. As with ConvertItem, the V30
        ''' destination is Nothing and only the final step touches the caller's dest.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function

    End Class
End Namespace
