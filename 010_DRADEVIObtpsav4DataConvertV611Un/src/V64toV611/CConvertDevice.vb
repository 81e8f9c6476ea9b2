' Builds V611 device objects. DevicetoV611 copies six identifying fields of a device into a new
' instance. DataDatatoV611 assembles V611 device data from V64 data by handing the address and
' user-authentication parts to their own converters.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V64toV611
  Public Class CConvertDevice


    ''' <summary>
    ''' The argument is already a V611 device; only the six fields below are carried into the new
    ''' instance, and every other property keeps the value a new CDevice starts with.
    ''' </summary>
    Public Shared Function DevicetoV611(ByVal _Device As DataObjectV611.CDevice) As DataObjectV611.CDevice
      Dim my As New DataObjectV611.CDevice()

      my.FWVersion = _Device.FWVersion
      my.HostAddress = _Device.HostAddress
      my.MacAddress = _Device.MacAddress
      my.ModelName = _Device.ModelName
      my.SysName = _Device.SysName
      my.SysObjectId = _Device.SysObjectId

      Return my

    End Function

    Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV64.Device.CDeviceData, _
                                          ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
      Dim my As New DataObjectV611.Device.CDeviceData

      'CAddress
      my.Address = New DataObjectV611.Device.CAddress()
      ' Address is always set to a new object, even when the source has none, while each of its
      ' three collections is converted only when the source has it.
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          my.Address.AbbrCollection = _
            Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          my.Address.GroupAbbrCollection = _
            Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          my.Address.ProgramKeyCollection = _
            Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' Authentication is created only when the source has one and stays unset otherwise;
      ' AuthSetting gets Nothing as its destination so a new one is built, and the app option
      ' decides how a UserSelect track type is resolved.
      If _DeviceData.Authentication IsNot Nothing Then
        my.Authentication = New DataObjectV611.Device.CAuthentication
        my.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

        ' Users and tracks both receive IsMonochrome; users also receive the whole app option.
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          my.Authentication.UserCollection = _
            UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
        End If

        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          my.Authentication.TrackCollection = _
            UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return my

    End Function

  End Class
End Namespace
