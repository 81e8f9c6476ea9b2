' Copies V40 device objects into their V67 counterparts. DevicetoV67 copies six identity fields
' one to one. DataDatatoV67 builds a new device-data object and hands the address book and
' authentication sections to the Address and UserAuth converters; only the user converter receives
' the app option.
Namespace V40toV67

	''' <summary>
	''' 設定コンバータ
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice

		Public Shared Function DevicetoV67(ByVal _Device As DataObjectV40.CDevice) As DataObjectV67.CDevice

			Dim retVal As New DataObjectV67.CDevice()

			retVal.FWVersion = _Device.FWVersion
			retVal.HostAddress = _Device.HostAddress
			retVal.MacAddress = _Device.MacAddress
			retVal.ModelName = _Device.ModelName
			retVal.SysName = _Device.SysName
			retVal.SysObjectId = _Device.SysObjectId

			Return retVal

		End Function

		Public Shared Function DataDatatoV67(ByVal source As DataObjectV40.Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV67.Device.CDeviceData
			Dim dest As New DataObjectV67.Device.CDeviceData

			' 住所帳簿
			dest.Address = New DataObjectV67.Device.CAddress
			' The address part is always created, so dest.Address is never Nothing even when the
			' source has no address book; only its AbbrCollection may stay unset.
			If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
				dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			' 認証
			If Not source.Authentication Is Nothing Then
				dest.Authentication = New DataObjectV67.Device.CAuthentication
				' Passing Nothing makes ConvertItem create a new V67 setting rather than fill an
				' existing one.
				dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

				' ユーザー情報
				If source.Authentication.UserCollection IsNot Nothing Then
					dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If

				If source.Authentication.TrackCollection IsNot Nothing Then
					dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			Return dest
		End Function


	End Class
End Namespace
