' Builds V613 device objects from their V42 counterparts. DevicetoV613 copies the device's
' identity fields. DataDatatoV613 rebuilds the address book and authentication parts of the device
' data by passing each non-null V42 collection to its matching converter under the V42toV613
' namespace.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V42toV613
	Public Class CConvertDevice
		''' <summary>
		''' Copies the six identity fields unchanged into a new V613 device, with no checks; a
		''' Nothing argument throws on the first member read.
		''' </summary>
		Public Shared Function DevicetoV613(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
            Return New DataObjectV613.CDevice With {
                           .FWVersion = _Device.FWVersion,
                           .HostAddress = _Device.HostAddress,
                           .MacAddress = _Device.MacAddress,
                           .ModelName = _Device.ModelName,
                           .SysName = _Device.SysName,
                           .SysObjectId = _Device.SysObjectId
           }
		End Function

		Public Shared Function DataDatatoV613(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData
			Dim _Result As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData

			' Address is created before the null check, so the result always carries an address
			' object, with no collections set when the V42 data has none.
			_Result.Address = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAddress
			If Not _DeviceData.Address Is Nothing Then
				'アドレス帳
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					_Result.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V42toV613.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				'グループアドレス帳
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					_Result.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V42toV613.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				'プログラムキー
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					_Result.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V42toV613.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			' Authentication, unlike Address, is created only when the V42 data has it. The
			' settings are converted with a Nothing destination so ConvertItem allocates a new
			' V613 object. The user and card collections each receive the extra argument their
			' converter takes: the app option and the monochrome flag.
			If Not _DeviceData.Authentication Is Nothing Then
				_Result.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAuthentication
				'認証
				_Result.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V42toV613.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
				'ユーザー認証アカウント
				If Not _DeviceData.Authentication.UserCollection Is Nothing Then
					_Result.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V42toV613.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
				End If
				'カード認証アカウント
				If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
					_Result.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V42toV613.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return _Result
		End Function
		
	End Class
End Namespace
