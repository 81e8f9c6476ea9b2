' Converts V20 user-authentication settings into the V50 model by chaining three existing
' converters: V20 to V23, then V23 to V30, then V30 to V50. Each step consumes the previous step's
' result. The intermediate steps are given Nothing as their destination, and only the last step
' receives the caller's dest.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV50.UserAuth
Public Class CAuthSetting

#Region "Method"
    Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting
        Return V30toV50.UserAuth.CAuthSetting.ConvertItem _
                (V23toV30.UserAuth.CAuthSetting.ConvertItem _
                    (V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), _
                 dest)
    End Function

#Region "Widget"
    ''' <summary>
    ''' Despite its name, this takes a single Active Directory domain info object rather than a
    ''' collection. It runs that object through the same three-step chain.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return V30toV50.UserAuth.CAuthSetting.ConvertList _
                (V23toV30.UserAuth.CAuthSetting.ConvertList _
                    (V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), _
                 dest)
    End Function
#End Region
#End Region

End Class
End Namespace
