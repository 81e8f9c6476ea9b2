' Builds V55 device objects from V52 ones. DataDataToV55 assembles the address book and
' authentication sections by handing each collection to its own converter in the Address and
' UserAuth namespaces. DeviceToV55 copies the device identity fields. The app option and the
' monochrome flag are consulted only inside the authentication branch.
Imports System
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV55.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV55.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V52toV55
	''' <summary>
	''' Deviceデータを変換する
	''' </summary>
	Public Class CConvertDevice

#Region "メソッド"
		''' <summary>
		''' デバイスデータを変換する
		''' </summary>
		''' <param name="_DeviceData">変換元</param>
		Public Shared Function DataDataToV55(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
			' The result always gets a new Address object, even when the source has none. Each
			' sub-collection is converted only when the source holds it; otherwise that V55
			' collection stays as the new CAddress leaves it.
			Dim objDeviceData As New DataObjectV55.Device.CDeviceData
			'アドレス帳
			objDeviceData.Address = New DataObjectV55.Device.CAddress
			If (Not _DeviceData.Address Is Nothing) Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					objDeviceData.Address.AbbrCollection = DataConvertV55.UnityToUnity.V52toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					objDeviceData.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V52toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					objDeviceData.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V52toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			'認証
			If (_DeviceData.Authentication IsNot Nothing) Then
				' Authentication is created only when the source has one. A V52 device without it
				' gives a V55 result whose Authentication is left as CDeviceData initializes it.
				objDeviceData.Authentication = New DataObjectV55.Device.CAuthentication
				Dim bIsUserSelect As Boolean
				' The bulk-convert user-select option becomes the IsNeedTrack argument of
				' CAuthSetting.ConvertItem, which decides what a V52 "UserSelect" track type turns
				' into. Nothing is passed as dest, so a new setting is created.
				bIsUserSelect = _AppOption.BulkFunctionConvertUserSelect
				objDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsUserSelect)
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					objDeviceData.Authentication.UserCollection = DataConvertV55.UnityToUnity.V52toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
				End If
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					objDeviceData.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V52toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return objDeviceData
		End Function
		''' <summary>
		''' デバイス情報を変換する
		''' </summary>
		''' <param name="_Device">変換元</param>
		Public Shared Function DeviceToV55(ByVal _Device As DataObjectV52.CDevice) As DataObjectV55.CDevice
			' A fresh V55 device receives the six identity values, copied unchanged from the
			' source.
			Dim objDevice As New DataObjectV55.CDevice
			'FWバージョン
			objDevice.FWVersion = _Device.FWVersion
			'ホストアドレス
			objDevice.HostAddress = _Device.HostAddress
			'MACID
			objDevice.MacAddress = _Device.MacAddress
			'モデル名
			objDevice.ModelName = _Device.ModelName
			'デバイス名
			objDevice.SysName = _Device.SysName
			'SysObjectID
			objDevice.SysObjectId = _Device.SysObjectId
			Return objDevice
		End Function

#End Region

	End Class
End Namespace
