' Builds V611 device objects from their V42 counterparts. DevicetoV611 copies the device identity
' fields. DataDatatoV611 assembles the device data and hands address and authentication conversion
' to the Address and UserAuth converters. Option Strict Off here permits implicit narrowing
' conversions in these assignments.
Option Strict Off

Namespace V42toV611
  Public Class CConvertDevice

    Public Shared Function DevicetoV611(ByVal _Device As DataObjectV42.CDevice) As DataObjectV611.CDevice
      'CDeviceオブジェクトの作成
      Dim oResult As DataObjectV611.CDevice

      'オリジナル情報をV611の子クラスに設定
      oResult = New DataObjectV611.CDevice()
      ' The six identity values are copied straight across onto a freshly created V611 device.
      oResult.FWVersion = _Device.FWVersion
      oResult.HostAddress = _Device.HostAddress
      oResult.MacAddress = _Device.MacAddress
      oResult.ModelName = _Device.ModelName
      oResult.SysName = _Device.SysName
      oResult.SysObjectId = _Device.SysObjectId

      Return oResult

    End Function

    Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
      As DataObjectV611.Device.CDeviceData
      'CDeviceDataオブジェクトの作成
      Dim oResult As DataObjectV611.Device.CDeviceData

      'オリジナル情報をV611の子クラスに設定
      oResult = New DataObjectV611.Device.CDeviceData
      ' The address container is always created, even when the source has none. Each of its three
      ' collections is converted only when the source has it; otherwise it keeps whatever the new
      ' CAddress starts with.
      oResult.Address = New DataObjectV611.Device.CAddress

      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          oResult.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          oResult.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          oResult.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' Authentication is created only when the source has it; otherwise the result's
      ' Authentication is left unset. AuthSetting is converted with Nothing as the destination, so
      ' ConvertItem builds a new one.
      If _DeviceData.Authentication Is Nothing = False Then
        oResult.Authentication = New DataObjectV611.Device.CAuthentication()
        'AuthSetting
        oResult.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

        ' oAppOption is used only for the user collection, and IsMonochrome only for the track
        ' collection.
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          'UserCollection
          oResult.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
        End If

        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          'TrackCollection
          oResult.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return oResult

    End Function

  End Class
End Namespace
