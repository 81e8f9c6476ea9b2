' Converts V50 user-authentication settings to V20 by nesting three one-step converters, V50toV30,
' V30toV23 and V23toV20, with the innermost call running first. Each intermediate stage gets
' Nothing as its destination, and only the last stage receives the caller's dest.
Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' IsNeedTrack reaches only the V50toV30 stage, and the later stages see just its
            ' result.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)
        End Function

        ''' <summary>
        ''' Takes one domain info object, not a collection, and passes it through the same three
        ''' stages without a destination argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
                   v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
                   v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)))
        End Function

    End Class
End Namespace
