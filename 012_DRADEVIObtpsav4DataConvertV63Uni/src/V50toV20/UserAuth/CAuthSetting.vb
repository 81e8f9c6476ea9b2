' Converts V50 authentication settings down to the V20 object model by chaining three converters:
' V50 to V30 and V30 to V23 from DataConvertV63, then V23 to V20 from DataConvertV23. Each
' intermediate object is built fresh from Nothing, and only the final step sees the caller's dest.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth
Public Class CAuthSetting

	Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
        Dim tmp as bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting = source
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim tmp2 as bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = nothing
        ' IsNeedTrack is passed to the first step only, because the two later converters take no
        ' such flag; its effect is already fixed in the V30 result.
        tmp2 = DataConvertV63.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(tmp,tmp2,IsNeedTrack)
        Dim tmp3 as bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        tmp1 = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(tmp2,tmp3)
        ' The V23 to V20 converter's result, including how it treats dest, is returned unchanged.
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmp1,dest)
    End Function

		Public Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info takes the same three steps, innermost call first.
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV63.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source))
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmp1)
    End Function

End Class
End Namespace
