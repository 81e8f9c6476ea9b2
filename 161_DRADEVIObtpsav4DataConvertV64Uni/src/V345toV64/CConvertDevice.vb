' Converts a _V345 device and its data into the _V64 device objects. DevicetoV64 copies the device
' identity fields. DataDatatoV64 builds the device data by passing each address and authentication
' part to converters in the UnityToUnity.V345toV64 namespaces. A part is converted only when the
' source holds it, so a missing part is left as the new _V64 object initialises it rather than
' failing the conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV4.Common.CEnumDefine
Imports _V64 = DRADEVIO.bt.psa.v4.DataObjectV64.Device

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports _V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports _V345_Device = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports _V345_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports _V345_Parameter = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace V345toV64
Public Class CConvertDevice

    ''' <summary>
    ''' Returns a new CDevice holding only these six identity fields; any other CDevice members stay
    ''' as the constructor sets them.
    ''' </summary>
    Public Shared Function DevicetoV64(_Device As _V345.CDevice) As CDevice

        Dim mydevice As New CDevice()

        mydevice.FWVersion = _Device.FWVersion
        mydevice.HostAddress = _Device.HostAddress
        mydevice.MacAddress = _Device.MacAddress
        mydevice.ModelName = _Device.ModelName
        mydevice.SysName = _Device.SysName
        mydevice.SysObjectId = _Device.SysObjectId
        Return mydevice
    End Function

    ''' <summary>
    ''' _AppOption reaches only the user collection converter and IsMonochrome only the track
    ''' converter; neither affects the address part.
    ''' </summary>
    Public Shared Function DataDatatoV64(_DeviceData As _V345_Device.CDeviceData, _AppOption As CAppOption, IsMonochrome As Boolean) As _V64.CDeviceData

        Dim myDeviceData As New _V64.CDeviceData()

        ' A new CAddress is assigned even when the source has no Address, so the result always
        ' carries an address object, possibly with no collection filled.
        myDeviceData.Address = New _V64.CAddress()

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                myDeviceData.Address.AbbrCollection = UnityToUnity.V345toV64.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                myDeviceData.Address.GroupAbbrCollection = UnityToUnity.V345toV64.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                myDeviceData.Address.ProgramKeyCollection = UnityToUnity.V345toV64.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication is created only when the source has one.
        If _DeviceData.Authentication IsNot Nothing Then
            myDeviceData.Authentication = New CAuthentication
            ' AuthSetting is converted whenever Authentication exists, while the user and track
            ' collections below are each checked for Nothing first.
            myDeviceData.Authentication.AuthSetting = UnityToUnity.V345toV64.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                myDeviceData.Authentication.UserCollection = UnityToUnity.V345toV64.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                myDeviceData.Authentication.TrackCollection = UnityToUnity.V345toV64.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return myDeviceData
    End Function


End Class
End Namespace
