' Turns a V72 device record and its data into their V64 counterparts. DevicetoV64 copies the
' device's identity fields. DataDatatoV64 rebuilds the address book and authentication sections by
' handing each collection to the per-type converters under V72toV64. It passes along the
' application options that steer how user-select and colour choices are resolved.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V72toV64
Public Class CConvertDevice

  Public Shared Function DevicetoV64(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV64.CDevice
    ' Only these six identity fields are carried over; every other member of the new device keeps
    ' its constructor default.
    Dim _newDevice As New DataObjectV64.CDevice

    With _newDevice
      .FWVersion = _Device.FWVersion
      .HostAddress = _Device.HostAddress
      .MacAddress = _Device.MacAddress
      .ModelName = _Device.ModelName
      .SysName = _Device.SysName
      .SysObjectId = _Device.SysObjectId
    End With

    Return _newDevice
  End Function

  Public Shared Function DataDatatoV64(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV64.Device.CDeviceData
    Dim _newDeviceData As New DataObjectV64.Device.CDeviceData
    'Address
    _newDeviceData.Address = New DataObjectV64.Device.CAddress
    ' The result always holds an Address object, and it stays empty when the source has none. Each
    ' of the three collections is converted only when the source holds it.
    If _DeviceData.Address IsNot Nothing Then
      If _DeviceData.Address.AbbrCollection IsNot Nothing Then
        _newDeviceData.Address.AbbrCollection = V72toV64.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
      End If
      If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
        _newDeviceData.Address.GroupAbbrCollection = V72toV64.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
      End If
      If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
        _newDeviceData.Address.ProgramKeyCollection = V72toV64.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
      End If
    End If
    'Authentication
    If _DeviceData.Authentication IsNot Nothing Then
      ' Unlike Address, Authentication is created only when the source has one; otherwise the
      ' result keeps whatever the constructor gave it.
      _newDeviceData.Authentication = New DataObjectV64.Device.CAuthentication
      ' This option decides how a V72 "UserSelect" track type is resolved in
      ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication" and False gives "None".
      Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
      ' Passing Nothing as dest makes ConvertItem build a fresh AuthSetting rather than update an
      ' existing one.
      _newDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
      If _DeviceData.Authentication.UserCollection IsNot Nothing Then
        _newDeviceData.Authentication.UserCollection = V72toV64.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
      End If
      If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
        _newDeviceData.Authentication.TrackCollection = V72toV64.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
      End If
    End If
    Return _newDeviceData

  End Function

End Class
End Namespace
