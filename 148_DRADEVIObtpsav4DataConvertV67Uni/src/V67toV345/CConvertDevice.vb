' Two shared functions map V67 device objects to their V345 counterparts. DeviceToV345 copies the
' identity fields of a device. DataDataToV345 rebuilds the address and authentication sections by
' handing each present sub-collection to its own converter class. Address collections go to the
' Address converters and authentication to the UserAuth converters. The application options decide
' how a user-selectable track mode is resolved and are also passed on to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V67toV345
  ''' <summary>
  ''' Builds V345 device objects from V67 ones. Only the fields assigned below are carried over.
  ''' </summary>
  Public Class CConvertDevice
    Public Shared Function DeviceToV345(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
      Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
      objDeviceData.FWVersion = _Device.FWVersion
      objDeviceData.HostAddress = _Device.HostAddress
      objDeviceData.MacAddress = _Device.MacAddress
      objDeviceData.ModelName = _Device.ModelName
      objDeviceData.SysName = _Device.SysName
      objDeviceData.SysObjectId = _Device.SysObjectId
      Return objDeviceData
    End Function
    Public Shared Function DataDataToV345(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
      Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
      ' The V345 address object is created even when the source has no address, so callers always
      ' get a non-null Address. Each of its collections keeps whatever the new object holds when
      ' the matching source collection is Nothing.
      objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CAddress
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          objDeviceData.Address.AbbrCollection = V67toV345.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          objDeviceData.Address.GroupAbbrCollection = V67toV345.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          objDeviceData.Address.ProgramKeyCollection = V67toV345.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If
      ' Authentication is built only when the source has it; otherwise the result keeps whatever
      ' the new CDeviceData holds.
      If _DeviceData.Authentication IsNot Nothing Then
        objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CAuthentication
        ' BulkFunctionConvertUserSelect decides how ConvertItem resolves a V67 "UserSelect" track
        ' type: True gives "OnWithUserAuthentication", and False gives "None".
        Dim blnIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
        objDeviceData.Authentication.AuthSetting = V67toV345.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blnIsNeedTrack)
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          objDeviceData.Authentication.UserCollection = V67toV345.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
        End If
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          objDeviceData.Authentication.TrackCollection = V67toV345.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
        End If
      End If

      Return objDeviceData
    End Function
  End Class
End Namespace
