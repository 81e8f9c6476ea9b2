' Turns a V51 device and its data into V69 objects. DevicetoV69 copies the device identity.
' DataDatatoV69 converts the address book and the authentication data by handing each part that is
' present to its own V51toV69 converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV69.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V51toV69


Public Class CConvertDevice

    ''' <summary>
    ''' Copies the six identifying fields into a new V69 device; no other fields are set.
    ''' </summary>
    Public Shared Function DevicetoV69(ByVal _Device As DataObjectV51.CDevice) As DataObjectV69.CDevice
        Dim _devicev69 = New DataObjectV69.CDevice()
        _devicev69.FWVersion = _Device.FWVersion
        _devicev69.HostAddress = _Device.HostAddress
        _devicev69.MacAddress = _Device.MacAddress
        _devicev69.ModelName = _Device.ModelName
        _devicev69.SysName = _Device.SysName
        _devicev69.SysObjectId = _Device.SysObjectId
        Return _devicev69
    End Function

    Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData
        Dim _DeviceDataV69 = New DataObjectV69.Device.CDeviceData()

        ' Address is always created, so the result has an address block even when the source has
        ' none; each collection is converted only if present and is otherwise left as the new
        ' object holds it.
        _DeviceDataV69.Address = New DataObjectV69.Device.CAddress()


        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceDataV69.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceDataV69.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceDataV69.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has one, so a missing source block leaves
        ' the V69 default in place.
        If _DeviceData.Authentication IsNot Nothing Then
            _DeviceDataV69.Authentication = New DataObjectV69.Device.CAuthentication()
            ' Passing Nothing as dest makes ConvertItem build a fresh V69 setting.
            _DeviceDataV69.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The application options and the monochrome flag go to the user conversion, while
                ' the track conversion receives only the flag.
                _DeviceDataV69.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DeviceDataV69.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return _DeviceDataV69

    End Function


End Class
End Namespace
