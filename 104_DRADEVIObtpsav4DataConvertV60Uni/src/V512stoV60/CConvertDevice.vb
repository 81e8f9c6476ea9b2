' Maps V512s device records into V60 ones. DevicetoV60 copies a device's identifying fields.
' DataDatatoV60 builds the V60 device data by handing each present sub-collection to the matching
' converter class and skipping absent ones. The application options go only to the user converter
' and the monochrome flag only to the track converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine

Namespace V512stoV60
  Public Class CConvertDevice

    Public Shared Function DevicetoV60(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV60.CDevice
      Dim obj As New DataObjectV60.CDevice()
      obj.FWVersion = _Device.FWVersion
      obj.HostAddress = _Device.HostAddress
      obj.MacAddress = _Device.MacAddress
      obj.ModelName = _Device.ModelName
      obj.SysName = _Device.SysName
      obj.SysObjectId = _Device.SysObjectId
      Return obj
    End Function
    ''' <summary>
    ''' obj.Address is always created, even when the source has no Address, whereas
    ''' obj.Authentication is assigned only when the source has one.
    ''' </summary>
    Public Shared Function DataDatatoV60(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, _
                                         ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData
      Dim obj As New DataObjectV60.Device.CDeviceData()
      obj.Address = New DataObjectV60.Device.CAddress()
      If Not _DeviceData.Address Is Nothing Then
        If Not _DeviceData.Address.AbbrCollection Is Nothing Then
          obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If ' Not _DeviceData.Address.AbbrCollection Is Nothing

        If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
          obj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If ' Not _DeviceData.Address.GroupAbbrCollection Is Nothing

        If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
          obj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If 'Not _DeviceData.Address.ProgramKeyCollection Is Nothing
      End If 'Not Address Is Nothing 

      If Not _DeviceData.Authentication Is Nothing Then
        obj.Authentication = New DataObjectV60.Device.CAuthentication
        ' AuthSetting is converted with no Nothing check once Authentication exists, so the source
        ' AuthSetting must be set; passing Nothing as dest makes ConvertItem create the V60
        ' object.
        obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
        If Not _DeviceData.Authentication.UserCollection Is Nothing Then
          obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
        End If ' Not _DeviceData.Authentication.UserCollection Is Nothing
        If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
          obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If ' Not _DeviceData.Authentication.TrackCollection Is Nothing

      End If ' Not _DeviceData.Authentication Is Nothing 
      Return obj
    End Function

  End Class
End Namespace
