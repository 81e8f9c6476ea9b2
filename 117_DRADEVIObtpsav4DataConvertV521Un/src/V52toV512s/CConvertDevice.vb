' Copies a device's identity fields and its address and authentication data into newly built
' device objects. DevicetoV521 copies six scalar identity properties. DataDatatoV521 always
' creates an address holder and hands each non-null address collection to its own converter. It
' builds authentication data only when the source has some. The app option is used here in two
' ways: its BulkFunctionConvertUserSelect flag goes to CAuthSetting.ConvertItem, and the whole
' option goes to CUser.CreateCollection.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV512s.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV512s.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV512s.UserAuth

Namespace V52toV512s


	Public Class CConvertDevice



		''' <summary>
		''' gets instance of V512 device item.
		''' </summary>
		''' <param name="_Device">[in] v52 device item</param>
		''' <returns>instance of V512 device item.</returns>
		''' <remarks>all data are shallow copied.</remarks>
		Public Shared Function DevicetoV521(ByVal _Device As DataObjectV521.CDevice) As DataObjectV521.CDevice
			' A new device object is made on each call and the source is only read, so the result
			' and the source are separate objects.
			Dim _retDevice As New DataObjectV521.CDevice
			_retDevice.FWVersion = _Device.FWVersion
			_retDevice.HostAddress = _Device.HostAddress
			_retDevice.MacAddress = _Device.MacAddress
			_retDevice.ModelName = _Device.ModelName
			_retDevice.SysName = _Device.SysName
			_retDevice.SysObjectId = _Device.SysObjectId
			Return _retDevice
		End Function


		''' <summary>
		''' gets instance of V512 DeviceData item.
		''' </summary>
		''' <param name="_DeviceData">[in] v52 DeviceData item</param>
		''' <returns>instance of V512 DeviceData item.</returns>
		''' <remarks>all data are shallow copied.</remarks>
		Public Shared Function DataDatatoV521(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, _
		   ByVal _AppOption As CAppOption) As DataObjectV521.Device.CDeviceData
			Dim _retDeviceData As New DataObjectV521.Device.CDeviceData

			'Address
			_retDeviceData.Address = New DataObjectV521.Device.CAddress
			' The result's Address holder exists even when the source has none; in that case all
			' three of its collections stay unset.
			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then
					_retDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
					_retDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
					_retDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If


			'Authentication
			If _DeviceData.Authentication IsNot Nothing Then
				' When the source has no authentication data, the result's Authentication is left
				' unset.
				_retDeviceData.Authentication = New DataObjectV521.Device.CAuthentication


				' AuthSetting
				Dim m_PresentationTrackSetting As Boolean = _AppOption.BulkFunctionConvertUserSelect

				' Passing Nothing as dest makes ConvertItem build a fresh setting. The flag
				' decides whether a track type of UserSelect becomes OnWithUserAuthentication
				' (True) or None (False).
				_retDeviceData.Authentication.AuthSetting = _
			 CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
									  Nothing, _
									  m_PresentationTrackSetting)

				'UserCollection
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					_retDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If

				'TrackCollection
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					_retDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If
			End If


			Return _retDeviceData

		End Function
	End Class
End Namespace
