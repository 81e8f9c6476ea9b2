' Copies V31 device data into new V63 objects. DevicetoV63 copies the six device identity fields
' one to one. DataDatatoV63 builds the V63 device data and passes the address book, authentication
' setting, users and tracking IDs to the per-area converters under V31toV63. It creates each
' optional V63 part only when its V31 counterpart exists.
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V31toV63
	''' <summary>
	''' デバイス部分の変換
	''' </summary>
	Public Class CConvertDevice
#Region "Method"

		''' <summary>
		''' DataObjectV31データからV63データへ
		''' </summary>
		''' <param name="_Device"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DevicetoV63(ByVal _Device As V31.CDevice) As V63.CDevice

			Dim _DeviceV63 As New V63.CDevice

			' デバイス情報
			_DeviceV63.FWVersion = _Device.FWVersion
			_DeviceV63.HostAddress = _Device.HostAddress
			_DeviceV63.MacAddress = _Device.MacAddress
			_DeviceV63.ModelName = _Device.ModelName
			_DeviceV63.SysName = _Device.SysName
			_DeviceV63.SysObjectId = _Device.SysObjectId
			Return _DeviceV63

		End Function
		''' <summary>
		''' DataObjectV31データからV63データへ
		''' </summary>
		''' <param name="source"></param>
		''' <param name="oAppOption"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DataDatatoV63(ByVal source As V31.Device.CDeviceData, ByVal oAppOption As CAppOption) As V63.Device.CDeviceData
			Dim DevDataV63 As New V63.Device.CDeviceData

			' アドレス帳定義
			DevDataV63.Address = New V63.Device.CAddress()
			' The V63 address object is always created, but its abbreviation collection is filled
			' only when both the V31 address and its collection are present.
			If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
				DevDataV63.Address.AbbrCollection = V31toV63.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			'認証管理
			If Not source.Authentication Is Nothing Then
				' Authentication is rebuilt only when the source has it. The setting goes to
				' CAuthSetting.ConvertItem with Nothing as dest, so that method creates the V63
				' setting itself.
				DevDataV63.Authentication = New V63.Device.CAuthentication
				' 認証設定({0002})
				DevDataV63.Authentication.AuthSetting = V31toV63.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				' ユーザー登録
				If Not source.Authentication.UserCollection Is Nothing Then
					' Only the user conversion receives the application options.
					DevDataV63.Authentication.UserCollection = V31toV63.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If

				' トラッキングID管理({0004})
				If Not source.Authentication.TrackCollection Is Nothing Then
					DevDataV63.Authentication.TrackCollection = V31toV63.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If


			End If

			Return DevDataV63
		End Function

#End Region

	End Class
End Namespace
