' Converts device objects from the 3.2 data model into new 5.4 objects. DevicetoV54 copies the six
' identity fields one to one. DataDatatoV54 builds the device data and hands each area to its own
' converter: address abbreviations go to Address.CAbbr, and authentication goes to
' UserAuth.CAuthSetting, CUser and CTrack. Only the user conversion receives the application
' option. Source sections that are Nothing are skipped rather than converted.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV54
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Version3.2データオブジェクトからVersion5.4データオブジェクトへ変換
	''' </summary>
	''' -----------------------------------------------------------------------------
	Public Class CConvertDevice
		''' -----------------------------------------------------------------------------
		''' <summary>
		''' デバイス情報を変換
		''' </summary>
		''' <param name="_Device"></param>
		''' <returns></returns>
		''' -----------------------------------------------------------------------------
		Public Shared Function DevicetoV54(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV54.CDevice
			Dim objDest As New v4.DataObjectV54.CDevice
			objDest.FWVersion = _Device.FWVersion
			objDest.HostAddress = _Device.HostAddress
			objDest.MacAddress = _Device.MacAddress
			objDest.ModelName = _Device.ModelName
			objDest.SysName = _Device.SysName
			objDest.SysObjectId = _Device.SysObjectId
			Return objDest
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Version3.2データオブジェクトからVersion5.4データオブジェクトへ変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' -----------------------------------------------------------------------------
		Public Shared Function DataDatatoV54(ByVal source As v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As CAppOption) As v4.DataObjectV54.Device.CDeviceData

			Dim obj54dest As New v4.DataObjectV54.Device.CDeviceData

			''アドレス帳情報を取得
			obj54dest.Address = New v4.DataObjectV54.Device.CAddress
			' The 5.4 Address object is created unconditionally, so the result always has an
			' address container. Its AbbrCollection is filled only when both the source address
			' and its collection exist.
			If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
				obj54dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			' Authentication stays Nothing on the result when the source has none. When it is
			' present, AuthSetting is always converted, and Nothing is passed as the destination
			' so ConvertItem creates a fresh one. The user and track collections are each
			' converted only when they exist.
			If Not source.Authentication Is Nothing Then
				obj54dest.Authentication = New v4.DataObjectV54.Device.CAuthentication
				obj54dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				If Not source.Authentication.UserCollection Is Nothing Then
					obj54dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If
				If Not source.Authentication.TrackCollection Is Nothing Then
					obj54dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			Return obj54dest
		End Function

    End Class
End Namespace
