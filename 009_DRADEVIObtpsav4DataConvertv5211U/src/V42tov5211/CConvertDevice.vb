' Maps a V42 device, its address book and its authentication data onto new v5211 objects, and
' hands each collection to the per-type converters in the UnityToUnity.V42tov5211 namespaces.
' Devicetov5211 handles the device identity and DataDatatov5211 handles the device data; neither
' depends on the other, so they can be called in either order. Source sub-collections that are
' Nothing are skipped, which leaves the new object's own defaults in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Namespace V42tov5211
Public Class CConvertDevice
    ''' <summary>
    ''' Copies only the six identity fields: firmware version, host and MAC address, model, system
    ''' name and object ID. Every other member of the new device stays at its constructor default.
    ''' </summary>
    Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
        Dim NewDevice As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
        'DeviceData
        NewDevice.FWVersion = _Device.FWVersion
        NewDevice.HostAddress = _Device.HostAddress
        NewDevice.MacAddress = _Device.MacAddress
        NewDevice.ModelName = _Device.ModelName
        NewDevice.SysName = _Device.SysName
        NewDevice.SysObjectId = _Device.SysObjectId
        Return NewDevice
    End Function

    Public Shared Function DataDatatov5211(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData
        'NewDeviceData
        Dim NewDevice As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData


        ' Address is always created, so callers get a non-Nothing Address even when the source has
        ' none. Its collections are filled only for the source collections that exist.
        NewDevice.Address = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                NewDevice.Address.AbbrCollection = DataConvertv5211.UnityToUnity.V42tov5211.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                NewDevice.Address.GroupAbbrCollection = DataConvertv5211.UnityToUnity.V42tov5211.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                NewDevice.Address.ProgramKeyCollection = DataConvertv5211.UnityToUnity.V42tov5211.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication is created only when the source has one, so the result's
        ' Authentication keeps its default when the source's is Nothing.
        If _DeviceData.Authentication IsNot Nothing Then
            NewDevice.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem allocate a fresh setting. AuthSetting is
            ' not null-checked here, and ConvertItem reads its members directly, so a source
            ' Authentication must carry an AuthSetting.
            NewDevice.Authentication.AuthSetting = DataConvertv5211.UnityToUnity.V42tov5211.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The app options reach only the user conversion and the monochrome flag reaches
                ' only the track conversion; neither affects the address book.
                NewDevice.Authentication.UserCollection = DataConvertv5211.UnityToUnity.V42tov5211.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                NewDevice.Authentication.TrackCollection = DataConvertv5211.UnityToUnity.V42tov5211.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If


        Return NewDevice
    End Function

End Class
End Namespace
