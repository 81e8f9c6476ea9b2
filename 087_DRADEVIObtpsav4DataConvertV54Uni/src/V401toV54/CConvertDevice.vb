' Converts device identity and device data from the V401 model to the V54 model. DevicetoV54
' copies six identity fields into a new V54 device object. DataDatatoV54 builds a new device data
' object. It hands the address book collections to converters in the Address namespace and the
' authentication parts to converters in the UserAuth namespace. The application option is passed
' only to the user collection converter. Source parts that are Nothing are skipped and keep the
' V54 constructor defaults.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V401toV54
    ''' <summary>
    ''' 機器情報クラスのコンバータークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' CDeviceのコンバーター
        ''' </summary>
        ''' <param name="_Device">CDeviceオブジェクト(ver4.0)</param>
        ''' <returns>CDeviceオブジェクト(ver5.4)</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV54(ByVal _Device As V401.CDevice) As V54.CDevice
            ' A fresh V54 object is built on each call, and the source is only read.
            Dim _device_V54 As New V54.CDevice

            _device_V54.FWVersion = _Device.FWVersion
            _device_V54.HostAddress = _Device.HostAddress
            _device_V54.MacAddress = _Device.MacAddress
            _device_V54.ModelName = _Device.ModelName
            _device_V54.SysName = _Device.SysName
            _device_V54.SysObjectId = _Device.SysObjectId

            Return _device_V54
        End Function


        ''' <summary>
        ''' CDeviceDataのコンバーター
        ''' </summary>
        ''' <param name="_DeviceData">CDeviceDataオブジェクト(ver4.0)</param>
        ''' <returns>CDeviceDataオブジェクト(ver5.4)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV54(ByVal _DeviceData As V401.Device.CDeviceData, ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As V54.Device.CDeviceData
            Dim _deviceData_V54 As New V54.Device.CDeviceData

            '' アドレス帳
            _deviceData_V54.Address = New V54.Device.CAddress
            ' Address is created on the destination even when the source has no address book, so
            ' callers get a non-Nothing Address. The three collections are converted independently
            ' of each other.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _deviceData_V54.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)    'ver4.3.0 ｸﾗﾝﾌﾟBTS No.281 2011/02/24
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _deviceData_V54.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)  'ver4.4.0 レビュー 2010/09/30
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _deviceData_V54.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)  'ver4.4.0 レビュー 2010/09/30
                End If
            End If

            '' 認証
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has one. Otherwise it stays at
                ' whatever the V54 constructor leaves.
                _deviceData_V54.Authentication = New V54.Device.CAuthentication
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem allocate a new V54
                ' setting. AuthSetting is converted without a Nothing check.
                _deviceData_V54.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Only the user collection conversion receives _AppOption.
                    _deviceData_V54.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _deviceData_V54.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If


            ' The returned object holds converted collections only where the source had them.
            Return _deviceData_V54
        End Function


    End Class
End Namespace
