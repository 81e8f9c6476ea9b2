' Converts a V66 device and its device data into newly built V63 objects. DevicetoV63 copies the
' device's identity fields. DataDatatoV63 converts the address book and user authentication by
' handing each sub-collection to the matching converter class. It passes the application options
' to the converters whose output depends on them. The V66 input objects are only read.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device

Namespace V66toV63

	Public Class CConvertDevice

		Public Shared Function DevicetoV63(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice
			Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice
			Device.FWVersion = _Device.FWVersion
			Device.HostAddress = _Device.HostAddress
			Device.MacAddress = _Device.MacAddress
			Device.ModelName = _Device.ModelName
			Device.SysName = _Device.SysName
			Device.SysObjectId = _Device.SysObjectId

			Return Device
		End Function
		Public Shared Function DataDatatoV63(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV63.Device.CDeviceData
			Dim DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData
			' An Address object is created even when the source has no address book, so the
			' result's Address is never Nothing; each collection is replaced only when the source
			' has it.
			DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAddress
			If Not (_DeviceData.Address Is Nothing) Then
				'アドレス帳
				If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
					'短縮
					DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
					'グループ
					DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
					'プログラムキー
					DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If
			'ユーザー認証
			If Not (_DeviceData.Authentication Is Nothing) Then
				' Unlike Address, Authentication is assigned only when the source has one.
				DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAuthentication

				' IsNeedTrack decides how CAuthSetting.ConvertItem resolves a 'UserSelect' track
				' type: True gives 'OnWithUserAuthentication' and False gives 'None'. _AppOption
				' must be non-Nothing whenever authentication data is present.
				Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
				' Passing Nothing as dest makes ConvertItem create a new setting; AuthSetting is
				' not checked and must exist whenever Authentication does.
				DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
				If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
					'ユーザーリスト
					DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If
				If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
					'トラックナンバーリスト
					DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
				End If
			End If
			Return DeviceData
		End Function


	End Class
End Namespace
