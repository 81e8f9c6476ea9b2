' Converts v50 authentication settings and Active Directory domain info into v20 form by chaining
' existing converters rather than mapping fields itself. Each method passes its input through v50
' to v30, then v30 to v23, then v23 to v20. The v20 result therefore depends entirely on those
' three stages, including how they handle missing data.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V50toV20.UserAuth
	''' <summary>認証設定情報Collectionを変換する</summary>
	''' <remarks></remarks>
	Public Class CAuthSetting
		''' <summary>認証設定情報の変換</summary>
		''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.CAuthSetting</param>
		''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.CAuthSetting</param>
		''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.CAuthSetting</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, _
										   ByRef dest As DataObject.Device.UserAuth.CAuthSetting, _
										   ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting

            Dim s50 As DataObjectV50.Device.UserAuth.CAuthSetting = source
            ' IsNeedTrack is used only by this first stage. Nothing is given as its target, so the
            ' v30 object is whatever that stage returns rather than anything the caller supplied.
            Dim s30 As DataObjectV30.Device.UserAuth.CAuthSetting = V50toV30.UserAuth.CAuthSetting.ConvertItem(s50, Nothing, IsNeedTrack)
            Dim s23 As DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(s30, Nothing)
            ' Only this last stage sees the caller's dest. The value returned by this stage, not
            ' dest itself, is what the method hands back.
            Dim oRet As DataObject.Device.UserAuth.CAuthSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(s23, dest)
            Return oRet
		End Function
        ''' <summary>ActiveDirectoryDomainInfoコレクションの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.CAuthSetting.ActiveDirectoryDomainInfo</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.CAuthSetting.ActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info goes through the same three stages, with no target objects and no
            ' extra flags at any of them.
            Dim s23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source))
            Dim oRet As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(s23)
            Return oRet
        End Function
	End Class
End Namespace
