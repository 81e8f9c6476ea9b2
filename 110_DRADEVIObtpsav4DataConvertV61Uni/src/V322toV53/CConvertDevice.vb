' Converts V322 device objects into their V53 counterparts. DevicetoV53 copies the device's
' identifying fields one to one into a new object. DataDatatoV53 builds the device data container
' and hands each section to its own converter: address-book abbreviations go to
' CAbbr.CreateCollection, and authentication settings, users and tracks go to
' CAuthSetting.ConvertItem, CUser.CreateCollection and CTrack.CreateCollection. The two methods
' share no state and can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV53

Namespace V322toV53
	Public Class CConvertDevice
		''' <summary>
		''' デバイス設定情報(DataObjectV53)にコンバートする
		''' </summary>
		''' <param name="_Device">DataObjectV322</param>
		''' <returns>DataObjectV53</returns>
		''' <remarks></remarks>
		Public Shared Function DevicetoV53( _
			ByVal _Device As DataObjectV322.CDevice _
			) As DataObjectV53.CDevice

			' A new V53 object is built on each call, so the source is only read. A Nothing source
			' throws as soon as its first field is read.
			Dim Device As New DataObjectV53.CDevice()
			' Ver3.0	追加ここから
			Device.FWVersion = _Device.FWVersion
			' Ver3.0	追加ここまで

			'IPアドレス
			Device.HostAddress = _Device.HostAddress

			'Mac Address
			Device.MacAddress = _Device.MacAddress

			'モデル名
			Device.ModelName = _Device.ModelName

			'コピーに必要な変数
			Device.SysName = _Device.SysName
			Device.SysObjectId = _Device.SysObjectId

			Return Device

		End Function
		''' <summary>
		''' デバイスデータ設定情報(DataObjectV53)にコンバートする
		''' </summary>
		''' <param name="source">デバイスデータ設定情報(DataObjectV322)</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>デバイスデータ設定情報(DataObjectV53)</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function DataDatatoV53( _
				 ByVal source As DataObjectV322.Device.CDeviceData, _
				 ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
				 ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

			Dim Data As New DataObjectV53.Device.CDeviceData()

			' The address container is created even when the source has no address book. Callers
			' therefore always get a non-Nothing Address, whose AbbrCollection may be left unset.
			Data.Address = New DataObjectV53.Device.CAddress()

			'アドレス帳
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then Data.Address.AbbrCollection = UnityToUnity.V322toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

			' With no source authentication, Authentication stays unset. Nothing is passed as
			' dest, so ConvertItem creates the V53 setting itself. oAppOption reaches only the
			' user conversion, and IsMonochrome reaches only the track conversion.
			If Not source.Authentication Is Nothing Then
				'Authentication
				Data.Authentication = New DataObjectV53.Device.CAuthentication()
				Data.Authentication.AuthSetting = UnityToUnity.V322toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				If Not source.Authentication.UserCollection Is Nothing Then Data.Authentication.UserCollection = UnityToUnity.V322toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                If Not source.Authentication.TrackCollection Is Nothing Then Data.Authentication.TrackCollection = UnityToUnity.V322toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
			End If

			Return Data

		End Function

	End Class
End Namespace
