' Builds the newer device and device data objects from the older ones. Identity fields are copied
' directly, and the address book and authentication parts are handed to the per-area converters.
Namespace V41toV54
Public Class CConvertDevice

   ''' <summary>
   ''' Copies only these six identity fields; every other member of the new device keeps its initial
   ''' value.
   ''' </summary>
   Public Shared Function DevicetoV54(ByVal _Device As DataObjectV41.CDevice) As DataObjectV54.CDevice
      Dim device54 As New DataObjectV54.CDevice
      device54.FWVersion = _Device.FWVersion
      device54.HostAddress = _Device.HostAddress
      device54.MacAddress = _Device.MacAddress
      device54.ModelName = _Device.ModelName
      device54.SysName = _Device.SysName
      device54.SysObjectId = _Device.SysObjectId
      Return device54
   End Function

   Public Shared Function DataDatatoV54(ByVal _DeviceData As DataObjectV41.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV54.Device.CDeviceData
      Dim DeviceData54 As New DataObjectV54.Device.CDeviceData
      '' address
      DeviceData54.Address = New DataObjectV54.Device.CAddress
      ' The new Address object is created even when the source has none, so the result's Address
      ' is set in every case. Each of its three collections is converted only when the source has
      ' that collection.
      If Not _DeviceData.Address Is Nothing Then
         If Not _DeviceData.Address.AbbrCollection Is Nothing Then
            DeviceData54.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
         End If
         If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
            DeviceData54.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
         End If
         If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
            DeviceData54.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
         End If
      End If
      '' Authentication
      If Not _DeviceData.Authentication Is Nothing Then
         ' Unlike Address, Authentication stays unset when the source has none.
         DeviceData54.Authentication = New DataObjectV54.Device.CAuthentication
         ' Nothing is passed as the destination, so ConvertItem creates a new setting. The source
         ' AuthSetting is read without a Nothing check, so it must be present whenever
         ' Authentication is.
         DeviceData54.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

         If Not _DeviceData.Authentication.UserCollection Is Nothing Then
            ' Only the user conversion receives the application option.
            DeviceData54.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
         End If
         If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
            DeviceData54.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
         End If
      End If

      Return DeviceData54
   End Function

End Class
End Namespace
