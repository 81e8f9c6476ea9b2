' Converts device-level data to V69 objects. DevicetoV69 copies a device's identity fields into a
' new object. DataDatatoV69 builds new address and authentication containers and fills their
' collections by calling the converter classes in the Address and UserAuth namespaces, passing the
' application options and the monochrome flag on to them.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports DataObjectV69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V64toV69
Public Class CConvertDevice

#Region "Public Function"

    ''' <summary>
    ''' Device.3.1
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV69(ByVal _Device As DataObjectV69.CDevice) As DataObjectV69.CDevice
        ' Only the six fields below are copied into a fresh object, and no other member of the
        ' input is carried over.
        Dim NewDevice As New DataObjectV69.CDevice
        NewDevice.FWVersion = _Device.FWVersion
        NewDevice.HostAddress = _Device.HostAddress
        NewDevice.MacAddress = _Device.MacAddress
        NewDevice.ModelName = _Device.ModelName
        NewDevice.SysName = _Device.SysName
        NewDevice.SysObjectId = _Device.SysObjectId
        Return NewDevice
    End Function

    ''' <summary>
    ''' Device.3.2
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV64.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData
        Dim NewDeviceData As New DataObjectV69.Device.CDeviceData
        ' The address container is always created, even when the source has no address data. Each
        ' of its three collections is converted only when the source has it.
        NewDeviceData.Address = New DataObjectV69.Device.CAddress
        If (_DeviceData.Address IsNot Nothing) Then
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is set only when the source has it. The user-select application option
        ' becomes the IsNeedTrack flag, which decides what a "UserSelect" track type turns into in
        ' CAuthSetting.ConvertItem. Passing Nothing as dest makes that function create a new
        ' setting. The source AuthSetting is read without a Nothing check.
        If (_DeviceData.Authentication IsNot Nothing) Then
            NewDeviceData.Authentication = New DataObjectV69.Device.CAuthentication
            Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return NewDeviceData
    End Function

#End Region

End Class
End Namespace
