' Builds V72 device objects from V50 ones. DevicetoV72 copies six identity fields into a new
' device. DataDatatoV72 assembles new device data by handing the address collections and the
' authentication parts to per-type converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Namespace V50toV72
  Public Class CConvertDevice
    Public Overloads Shared Function DevicetoV72(ByVal _Device As DataObjectV50.CDevice) As DataObjectV72.CDevice
      Return New DataObjectV72.CDevice With { _
                  .FWVersion = _Device.FWVersion, _
                  .HostAddress = _Device.HostAddress, _
                  .MacAddress = _Device.MacAddress, _
                  .ModelName = _Device.ModelName, _
                  .SysName = _Device.SysName, _
                  .SysObjectId = _Device.SysObjectId _
                }
    End Function
    Public Overloads Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CDeviceData
      Dim rDeviceData As New CDeviceData

      '264676
      'Address 
      rDeviceData.Address = New CAddress
      ' The result always carries a new Address, even when the source has none; each of its three
      ' collections is converted only when present in the source.
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then _
        rDeviceData.Address.AbbrCollection = UnityToUnity.V50toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then _
        rDeviceData.Address.GroupAbbrCollection = UnityToUnity.V50toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then _
        rDeviceData.Address.ProgramKeyCollection = UnityToUnity.V50toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
      End If

      'Authentication
      If Not _DeviceData.Authentication Is Nothing Then
        ' Authentication is created only when the source has one. Its AuthSetting is then
        ' converted with a Nothing dest, so a new V72 object is always built, and the source
        ' AuthSetting must not be Nothing.
        rDeviceData.Authentication = New CAuthentication

        'Authentication.AuthSetting
        rDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

        'Authentication.UserCollection
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          ' User conversion receives both the application option and the monochrome flag; track
          ' conversion below receives only the monochrome flag.
          rDeviceData.Authentication.UserCollection = UnityToUnity.V50toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
        End If

        'Authentication.TrackCollection
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          rDeviceData.Authentication.TrackCollection = UnityToUnity.V50toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return rDeviceData
    End Function

  End Class
End Namespace
