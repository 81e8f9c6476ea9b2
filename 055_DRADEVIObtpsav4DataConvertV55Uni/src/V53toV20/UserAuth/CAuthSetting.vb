' Converts V53 user-authentication settings and Active Directory domain info to V20 by passing
' them through the V53 to V30, V30 to V23 and V23 to V20 converters in that order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V53toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Theo Admin AuthSetting
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean _
                                           ) As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim s As v4.DataObjectV53.Device.UserAuth.CAuthSetting = source
            Dim d1 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' IsNeedTrack is given only to this first stage, so it can affect the result only
            ' through what the V30 object carries onward.
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(s, d1, IsNeedTrack)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(d1, d2)
            ' Unlike the weekly-timer converters, dest is handed on unchanged even when it is
            ' Nothing; whether a new object is made then is up to the V23toV20 stage.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(d2, dest)
        End Function

        ''' <summary>
        ''' Theo Admin AuthSetting
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim d1 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(d1)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(d2)
        End Function
    End Class
End Namespace
