' Converts a device record and its stored data from the 5.15s data model to 6.7. DevicetoV67
' copies the device identity fields into a new object. DataDatatoV67 builds new address and
' authentication sections, passing each non-null source collection to the matching converter class
' in the Address and UserAuth namespaces. The application options reach only the user conversion,
' and the monochrome flag reaches only the track conversion.
Namespace V515stoV67
''' <summary>
''' Device information conversion class.
''' </summary>
Public Class CConvertDevice
  ''' <summary>
  ''' Device information conversion method (from version 5.15s to version 6.7)
  ''' </summary>
  ''' <param name="_Device">Device information object</param>
  ''' <returns>Device information object</returns>
  Public Overloads Shared Function DevicetoV67(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
    Dim objRetDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice

    ' Only the six identity fields below are copied; every other member of the 6.7 device keeps
    ' the value its constructor gives it.
    objRetDevice = New DRADEVIO.bt.psa.v4.DataObjectV67.CDevice

    '------------------------------------------------------------
    '　基本情報
    '------------------------------------------------------------
    objRetDevice.FWVersion = _Device.FWVersion
    objRetDevice.HostAddress = _Device.HostAddress
    objRetDevice.MacAddress = _Device.MacAddress
    objRetDevice.ModelName = _Device.ModelName
    objRetDevice.SysName = _Device.SysName
    objRetDevice.SysObjectId = _Device.SysObjectId

    Return objRetDevice
  End Function
  ''' <summary>
  ''' Device data conversion method (from version 5.15s to version 6.7)
  ''' </summary>
  ''' <param name="_DeviceData">Device information object</param>
  ''' <returns>Device information object</returns>
  Public Overloads Shared Function DataDatatoV67(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                  ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
    Dim objRetDeviceData As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
    Dim objRetAddress As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CAddress
    Dim objRetAuthentication As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CAuthentication

    objRetDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
    ' The address section is always created and attached, so the result carries an address object
    ' even when the source has none. Any collection whose source is Nothing keeps the CAddress
    ' default.
    objRetAddress = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.CAddress

    '------------------------------------------------------------
    '　アドレス情報
    '------------------------------------------------------------
    If _DeviceData.Address IsNot Nothing Then
      If _DeviceData.Address.AbbrCollection IsNot Nothing Then
        objRetAddress.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
      End If
      If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
        objRetAddress.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
      End If
      If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
        objRetAddress.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
      End If
    End If

    objRetDeviceData.Address = objRetAddress

    '------------------------------------------------------------
    '　ユーザー認証情報
    '------------------------------------------------------------
    If _DeviceData.Authentication IsNot Nothing Then
      objRetAuthentication = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.CAuthentication
      ' Passing Nothing as dest makes ConvertItem create a fresh 6.7 setting and return it.
      objRetAuthentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

      If _DeviceData.Authentication.UserCollection IsNot Nothing Then
        objRetAuthentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
      End If
      If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
        objRetAuthentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
      End If

      objRetDeviceData.Authentication = objRetAuthentication
    End If

    Return objRetDeviceData
  End Function
End Class
End Namespace
