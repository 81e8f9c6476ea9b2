' Converts V3.0 device objects into new V5.3 objects. DevicetoV53 copies the device identity
' fields one by one. DataDatatoV53 builds the device data tree. It hands the address abbreviation
' list to Address.CAbbr and the authentication setting, user list and track list to the UserAuth
' converters, passing on the application option and the monochrome flag where those converters
' take them.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V30toV53

    ''' <summary>
	''' Deviceデータ全体を変換する
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice

		''' <summary>
		''' Deviceデータを変換する
		''' </summary>
		''' <param name="_Device"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DevicetoV53(ByVal _Device As DataObjectV30.CDevice) As DataObjectV53.CDevice

            ' A fresh V5.3 object is built on every call; if _Device is Nothing, the first
            ' property read throws a NullReferenceException.
            Dim _DevicePrev As New DataObjectV53.CDevice

			'FW Version
			_DevicePrev.FWVersion = _Device.FWVersion

			'機器ホストアドレス
			_DevicePrev.HostAddress = _Device.HostAddress

			'機器MACアドレス
			_DevicePrev.MacAddress = _Device.MacAddress

			'機種名称
			_DevicePrev.ModelName = _Device.ModelName

            'システム名称
            _DevicePrev.SysName = _Device.SysName

			'システムオブジェクトID
            _DevicePrev.SysObjectId = _Device.SysObjectId

			Return _DevicePrev

		End Function

		''' <summary>
		''' Data配下関連クラスのjoinメソッド関数
		''' </summary>
		''' <param name="source">Data配下クラス</param>
		''' <param name="oAppOption"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DataDatatoV53(ByVal source As DataObjectV30.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim _DataPrev As New DataObjectV53.Device.CDeviceData

            '####既存クラス####
            '********主に多階層となっているクラスを取得する関数を記述する********

            '####アドレス帳情報取得####
            _DataPrev.Address = New DataObjectV53.Device.CAddress
            '####略名リスト####
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                _DataPrev.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '####認証####
            If source.Authentication IsNot Nothing Then
                _DataPrev.Authentication = New DataObjectV53.Device.CAuthentication
                '認証(V3.0)
                With _DataPrev.Authentication
                    ' Nothing is passed as dest, so ConvertItem creates the V5.3 setting itself;
                    ' IsMonochrome only changes how the public user's print, print-send and copy
                    ' limits are mapped.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                    If source.Authentication.UserCollection IsNot Nothing Then
                        ' The user list is the only collection converted with oAppOption; the
                        ' track list converter takes just the source.
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If source.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End With
            End If

            Return _DataPrev

		End Function

    End Class

End Namespace
