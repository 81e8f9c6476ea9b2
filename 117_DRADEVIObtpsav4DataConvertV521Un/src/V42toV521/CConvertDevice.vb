' Converts top-level device records from the V42 data object to V521. DevicetoV521 copies only
' identification fields. DataDatatoV521 assembles a new device data object by delegating the
' address and authentication sub-collections to converter classes in the Address and UserAuth
' namespaces. It also passes along the application option and the monochrome flag those converters
' take. Sub-parts that are Nothing in the source are skipped rather than converted.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin
Namespace V42toV521
Public Class CConvertDevice

    ''' <summary>
    ''' CDevice(V4.1-V42)をV521へコンバート
    ''' </summary>
    Public Shared Function DevicetoV521(ByVal _Device As V42.CDevice) As V521.CDevice
        ' A fresh object on each call. Only the six identifying fields below are copied; other
        ' V521 members keep their defaults.
        Dim _NewDevice As New V521.CDevice

        _NewDevice.FWVersion = _Device.FWVersion
        _NewDevice.HostAddress = _Device.HostAddress
        _NewDevice.MacAddress = _Device.MacAddress
        _NewDevice.ModelName = _Device.ModelName
        _NewDevice.SysName = _Device.SysName
        _NewDevice.SysObjectId = _Device.SysObjectId

        Return _NewDevice
    End Function

    ''' <summary>
    ''' CDeviceData(V42)をV521へコンバート
    ''' </summary>
    ''' <param name="oAppOption">コンバートタイプ[CM/BW]判別に必要なアプリケーションオプション</param>
    ''' <param name="IsMonochrome">PlugInがMonochromeか:FALSE、N-Up印刷を行わない:TRUE</param>
    Public Shared Function DataDatatoV521(ByVal _DeviceData As V42.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V521.Device.CDeviceData

        Dim _NewDeviceData As New V521.Device.CDeviceData
        '------------------Address Convert-------------------
        _NewDeviceData.Address = New V521.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '------------------Authentication Convert------------

        If Not _DeviceData.Authentication Is Nothing Then
            _NewDeviceData.Authentication = New V521.Device.CAuthentication
            With _NewDeviceData.Authentication
                ' Passing Nothing as dest makes ConvertItem create a new V521 setting and return
                ' it.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Track conversion receives IsMonochrome, while user conversion above receives
                    ' the application option instead.
                    .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        Return _NewDeviceData
    End Function

End Class
End Namespace
