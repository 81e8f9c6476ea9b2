' Builds V69 device objects. DevicetoV69 copies six identifying properties of a device into a new
' V69 device. DataDatatoV69 assembles new V69 device data from V67 device data. It hands each
' address collection and each authentication part to the matching converter in the Address and
' UserAuth namespaces. It also passes the application options and the monochrome flag down to the
' user and card converters.
Option Strict On


Namespace V67toV69
	''' <summary>
	''' V67->V69 の CDeviceクラスコンバーター
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice


		''' <summary>
		''' データ変換（デバイス）
		''' </summary>
		''' <param name="_Device">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function DevicetoV69(ByVal _Device As v4.DataObjectV69.CDevice) As v4.DataObjectV69.CDevice

			' Input and output are both V69 types. Only these six properties reach the new object;
			' any other property keeps the new object's initial value.
			Dim _ConvertDevice As New v4.DataObjectV69.CDevice

			_ConvertDevice.FWVersion = _Device.FWVersion
			_ConvertDevice.HostAddress = _Device.HostAddress
			_ConvertDevice.MacAddress = _Device.MacAddress
			_ConvertDevice.ModelName = _Device.ModelName
			_ConvertDevice.SysName = _Device.SysName
			_ConvertDevice.SysObjectId = _Device.SysObjectId

			Return _ConvertDevice

		End Function

		''' <summary>
		''' 旧データ -> 新データ 変換（デバイスデータ）
		''' </summary>
		''' <param name="_DeviceData">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
        Public Shared Function DataDatatoV69(ByVal _DeviceData As v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV69.Device.CDeviceData

            ' Address is always created on the result, even when the source has none.
            ' Authentication is created only when the source has one.
            Dim _ConvertDeviceData As New v4.DataObjectV69.Device.CDeviceData

            ' アドレス
            _ConvertDeviceData.Address = New bt.psa.v4.DataObjectV69.Device.CAddress()
            ' 短縮
            If Not _DeviceData.Address Is Nothing Then
                ' 宛先
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ' Each collection is converted only when the source has it. A missing
                    ' collection leaves the matching property of the new Address as constructed.
                    _ConvertDeviceData.Address.AbbrCollection = V67toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ' グループ
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _ConvertDeviceData.Address.GroupAbbrCollection = V67toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ' プログラム
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _ConvertDeviceData.Address.ProgramKeyCollection = V67toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' 管制情報
            If Not _DeviceData.Authentication Is Nothing Then
                ' 管制情報設定項目
                _ConvertDeviceData.Authentication = New bt.psa.v4.DataObjectV69.Device.CAuthentication()
                ' This option decides how CAuthSetting.ConvertItem resolves a TrackType of
                ' UserSelect: True gives OnWithUserAuthentication and False gives None. _AppOption
                ' is read here, so it must be set whenever the source has Authentication.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest, so ConvertItem creates the V69 object. ConvertItem
                ' reads the source's members directly, so AuthSetting has to be present whenever
                ' Authentication is.
                _ConvertDeviceData.Authentication.AuthSetting = V67toV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                ' ユーザー
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user converter gets the full option set and the monochrome flag, while
                    ' the card converter below gets only the flag.
                    _ConvertDeviceData.Authentication.UserCollection = V67toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                ' 管制カード
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _ConvertDeviceData.Authentication.TrackCollection = V67toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
			Return _ConvertDeviceData
		End Function
	End Class
End Namespace
