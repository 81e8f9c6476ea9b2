' Top-level v4.2.1 to v5.3 conversion for a device. DevicetoV53 copies the device identity fields.
' DataDatatoV53 rebuilds the device data by delegating each address and authentication part to its
' type-specific converter. Both return newly created v5.3 objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Namespace V421toV53
    ''' <summary>
    ''' <para>Declare CConvertDevice class</para>
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies exactly six identity fields: firmware version, host and MAC address, model name,
        ''' system name and object id. No other member of the result is set here.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV421.CDevice) As DataObjectV53.CDevice
            Dim retDevice As New DataObjectV53.CDevice
            retDevice.FWVersion = _Device.FWVersion
            retDevice.HostAddress = _Device.HostAddress
            retDevice.MacAddress = _Device.MacAddress
            retDevice.ModelName = _Device.ModelName
            retDevice.SysName = _Device.SysName
            retDevice.SysObjectId = _Device.SysObjectId
            Return retDevice
        End Function
        ''' <summary>
        ''' Address is always created, even when the source has none, so the result carries an empty
        ''' v5.3 address rather than a missing one; each address sub-collection is converted only if
        ''' present. Authentication is built only when the source has one, and its AuthSetting is
        ''' then read without a null check, so it must be present.
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim retDeviceData As New DataObjectV53.Device.CDeviceData
            retDeviceData.Address = New DataObjectV53.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    retDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    retDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    retDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                retDeviceData.Authentication = New DataObjectV53.Device.CAuthentication
                ' Passing the literal Nothing as the ByRef dest makes ConvertItem create a fresh
                ' CAuthSetting, and that new object is what gets stored.
                retDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is forwarded only to the user conversion, and IsMonochrome only
                    ' to the track conversion below.
                    retDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    retDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return retDeviceData
        End Function
    End Class
End Namespace
