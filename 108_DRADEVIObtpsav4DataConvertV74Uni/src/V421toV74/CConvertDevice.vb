' Builds V74 device objects from V421 ones. DevicetoV74 copies the identifying fields into a new
' device. DataDatatoV74 builds a new device-data object and hands each address and authentication
' part to its own converter in the Address and UserAuth namespaces. It skips any part the source
' lacks.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V421toV74
    ''' <summary>
    ''' Class convert for device.
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Exchange device object
        ''' </summary>
        ''' <param name="_Device">Old device object</param>
        ''' <returns>Return new device object convert from Old.</returns>
        Public Shared Function DevicetoV74(ByVal _Device As V421.CDevice) As V74.CDevice
            ' A fresh V74 device is always returned. Only these six fields are carried over, so
            ' every other V74 device member keeps whatever the new instance starts with.
            Dim _newDevice As New V74.CDevice
            _newDevice.FWVersion = _Device.FWVersion
            _newDevice.HostAddress = _Device.HostAddress
            _newDevice.MacAddress = _Device.MacAddress
            _newDevice.ModelName = _Device.ModelName
            _newDevice.SysName = _Device.SysName
            _newDevice.SysObjectId = _Device.SysObjectId
            Return _newDevice
        End Function

        ''' <summary>
        ''' Convert the Device data.
        ''' </summary>
        ''' <param name="_DeviceData">Old device data.</param>
        ''' <param name="oAppOption">Option App.</param>
        ''' <returns>Return new device data.</returns>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As V421.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V74.Device.CDeviceData
            ' The V74 address container is created even when the source has no address, so callers
            ' always get a non-null Address. Each collection is converted only when its source
            ' collection exists.
            Dim _newDatadevice As New V74.Device.CDeviceData
            _newDatadevice.Address = New V74.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _newDatadevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _newDatadevice.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _newDatadevice.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Unlike Address, Authentication stays Nothing on the result when the source has none.
            If Not _DeviceData.Authentication Is Nothing Then
                _newDatadevice.Authentication = New V74.Device.CAuthentication
                ' Nothing is passed as the destination, so ConvertItem creates a new CAuthSetting,
                ' and the return value supplies it here.
                _newDatadevice.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user converter receives the app options and the track converter receives
                    ' IsMonochrome; both are passed through from this method's caller unchanged.
                    _newDatadevice.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _newDatadevice.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _newDatadevice
        End Function
    End Class
End Namespace
