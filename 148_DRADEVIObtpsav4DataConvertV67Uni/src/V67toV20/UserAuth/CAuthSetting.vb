' Converts V67 authentication settings to the V20 shape by passing them through three converters
' in a fixed order: V67 to V30, V30 to V23, then V23 to V20. Each intermediate starts as Nothing,
' and only the last stage receives the caller's destination.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V67toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting
            Dim temp1 As DataObjectV67.Device.UserAuth.CAuthSetting = source
            Dim temp As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' The tracking flag is used only by this first stage; the later stages take no such
            ' option.
            Dim temp3 As DataObjectV30.Device.UserAuth.CAuthSetting = DataConvertV67.UnityToUnity.V67toV30.UserAuth.CAuthSetting.ConvertItem(temp1, temp, IsNeedTrack)
            Dim temp4 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim temp2 As DataObjectV23.Device.UserAuth.CAuthSetting = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(temp3, temp4)
            ' The caller's ByRef dest reaches only this final stage, so what it returns or stores
            ' there is the result.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(temp2, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Same three-stage chain as ConvertItem, nested inline so that the innermost call runs
            ' first.
            Dim temp1 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV67.UnityToUnity.V67toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(temp1)
        End Function

    End Class
End Namespace
