' Converts v4 (V50) user-authentication settings to the v2 (V20) model by chaining three existing
' single-step converters: V50toV30, then V30toV23, then V23toV20.
Namespace V50toV20.UserAuth
    Public Class CAuthSetting

#Region "Property"
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' The intermediate stages get Nothing as their destination, so only the last stage
            ' receives dest, and IsNeedTrack reaches only the first stage.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                V30toV23.UserAuth.CAuthSetting.ConvertItem(V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source)))
        End Function
#End Region

    End Class
End Namespace
