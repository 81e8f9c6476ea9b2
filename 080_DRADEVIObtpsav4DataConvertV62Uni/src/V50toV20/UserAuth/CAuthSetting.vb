' Converts user-auth settings from the v4 V50 model down to the v2 V20 model by chaining three
' converters: V50 to V30, V30 to V23, then V23 to V20. The intermediate stages get Nothing as
' their destination, so only the final stage sees the caller's dest.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V50toV20.UserAuth
    Public Class CAuthSetting

#Region " ConvertItem "

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As System.Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' IsNeedTrack is passed only to the first stage, and no later stage receives it.
            Dim tmpAuthSetting As v2.DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmpAuthSetting, dest)
        End Function

        ''' <summary>
        ''' Uses the same three-stage chain for one domain-info entry, with no destination object at
        ''' any stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tmpDomainInfo As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmpDomainInfo)
        End Function

#End Region


    End Class
End Namespace
