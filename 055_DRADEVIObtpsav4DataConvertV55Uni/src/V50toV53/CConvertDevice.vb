' Builds V53 device objects from V50 ones. DevicetoV53 copies the device identity fields, and
' DataDatatoV53 assembles address-book and authentication data by delegating each part to the
' per-type converters in the V50toV53 namespaces. Parts missing in the source are skipped rather
' than created empty, except the address container.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V50toV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV53
Public Class CConvertDevice

  ''' <summary>
  ''' Device
  ''' </summary>
  ''' <param name="_Device"></param>
  ''' <returns></returns>
  Public Shared Function DevicetoV53(ByVal _Device As DataObjectV50.CDevice) As DataObjectV53.CDevice

    ' Only these six identity fields are carried over; every other V53 CDevice property keeps the
    ' value a new instance starts with.
    Dim ConvertData As New CDevice

    ConvertData.FWVersion = _Device.FWVersion
    ConvertData.HostAddress = _Device.HostAddress
    ConvertData.MacAddress = _Device.MacAddress
    ConvertData.ModelName = _Device.ModelName
    ConvertData.SysName = _Device.SysName
    ConvertData.SysObjectId = _Device.SysObjectId

    Return ConvertData

  End Function


  ''' <summary>
  ''' DeviceData
  ''' </summary>
  ''' <param name="_DeviceData"></param>
  ''' <returns></returns>
  Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

    Dim ConvertData As New DataObjectV53.Device.CDeviceData

    ' The address container is always created, even when the source has no Address. For any source
    ' collection that is missing, the matching collection keeps whatever a new CAddress holds.
    ConvertData.Address = New Device.CAddress

    If _DeviceData.Address IsNot Nothing Then

      If _DeviceData.Address.AbbrCollection IsNot Nothing Then
        ConvertData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
      End If

      If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
        ConvertData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
      End If

      If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
        ConvertData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
      End If

    End If

    If _DeviceData.Authentication IsNot Nothing Then

      ' Authentication is built only when the source has one. AuthSetting gets Nothing as dest, so
      ' CAuthSetting.ConvertItem creates a fresh object. oAppOption and IsMonochrome are used only
      ' by the user and track collections below.
      ConvertData.Authentication = New Device.CAuthentication

      ConvertData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)


      If _DeviceData.Authentication.UserCollection IsNot Nothing Then
        ConvertData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
      End If

      If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
        ConvertData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
      End If

    End If

    Return ConvertData

  End Function

End Class


End Namespace
