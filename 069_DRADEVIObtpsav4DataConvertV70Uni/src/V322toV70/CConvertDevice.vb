' Turns a V322 device and its data into V70 objects, handing the address-book and
' user-authentication parts to the converters in the Address and UserAuth namespaces.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V322toV70
	''' <summary>
	''' データオブジェクトをコンバートする
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice

		''' <summary>
		''' 1項目変換処理
		''' </summary>
		''' <param name="_Device">コンバートするデータオブジェクト</param>
		''' <returns>データオブジェクト</returns>
		''' <remarks>データをコンバートし、データオブジェクトを返す</remarks>
		Public Shared Function DevicetoV70(ByVal _Device As DataObjectV322.CDevice) As DataObjectV70.CDevice

			' Only the six identifying fields are copied; every other property of the new V70
			' device keeps its default.
			Return New DataObjectV70.CDevice With {
				.FWVersion = _Device.FWVersion,
				.HostAddress = _Device.HostAddress,
				.MacAddress = _Device.MacAddress,
				.ModelName = _Device.ModelName,
				.SysName = _Device.SysName,
				.SysObjectId = _Device.SysObjectId
			}

		End Function

		''' <summary>
		''' 1項目変換処理
		''' </summary>
		''' <param name="source">コンバートするデータオブジェクト</param>
		''' <param name="oAppOption">APPのオプション情報</param>
		''' <returns>データオブジェクト</returns>
		''' <remarks>データをコンバートし、データオブジェクトを返す</remarks>
		Public Shared Function DataDatatoV70(ByVal source As DataObjectV322.Device.CDeviceData,
		ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Device.CDeviceData
			Dim _DeviceData As New Device.CDeviceData
			' Address is created even when the source has no address book, so callers get a
			' non-null Address, while AbbrCollection stays unset in that case.
			_DeviceData.Address = New Device.CAddress

			' 1.アドレス帳(登録初期設定)
			If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
				_DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			' 10.ユーザー認証
			If source.Authentication IsNot Nothing Then
				' Authentication is created only when the source has it; AuthSetting is converted
				' unconditionally inside this block, whereas the user and track lists are
				' converted only when present.
				_DeviceData.Authentication = New Device.CAuthentication
				_DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

				' 10.1.ユーザー認証リスト の変換処理
				If source.Authentication.UserCollection IsNot Nothing Then
					' oAppOption is used only by the user list conversion, and IsMonochrome only
					' by the track list conversion.
					_DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If

				' 10.2.ユーザー認証履歴リスト の変換処理
				If source.Authentication.TrackCollection IsNot Nothing Then
					_DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return _DeviceData
		End Function

	End Class
End Namespace
