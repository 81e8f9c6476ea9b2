' Builds V612 device objects for the conversion. DevicetoV612 makes a fresh V612 device holding
' only six identifying fields of its input. DataDatatoV612 converts V61 device data by delegating
' each address collection and each authentication part to the converters in the Address and
' UserAuth namespaces. A part is converted only when the source part exists; otherwise the
' destination part keeps whatever its constructor gave.
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V61toV612
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V61toV612
  Public Class CConvertDevice
    ''' <summary>
    ''' Input and output are both V612; fields other than the six copied stay at the new object's
    ''' defaults.
    ''' </summary>
    Public Shared Function DevicetoV612(ByVal _Device As V612.CDevice) As V612.CDevice
      Dim _tmp As New V612.CDevice
      _tmp.FWVersion = _Device.FWVersion
      _tmp.HostAddress = _Device.HostAddress
      _tmp.MacAddress = _Device.MacAddress
      _tmp.ModelName = _Device.ModelName
      _tmp.SysName = _Device.SysName
      _tmp.SysObjectId = _Device.SysObjectId
      Return _tmp
    End Function

    Public Shared Function DataDatatoV612(ByVal _DeviceData As V61.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As V612.Device.CDeviceData
      Dim _tmp As New V612.Device.CDeviceData
      ' Address is always created, so the result has an Address object even when the source has
      ' none.
      _tmp.Address = New V612.Device.CAddress

      If Not IsNothing(_DeviceData.Address) Then
        If Not IsNothing(_DeviceData.Address.AbbrCollection) Then
          _tmp.Address.AbbrCollection = V61toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If Not IsNothing(_DeviceData.Address.GroupAbbrCollection) Then
          _tmp.Address.GroupAbbrCollection = V61toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If Not IsNothing(_DeviceData.Address.ProgramKeyCollection) Then
          _tmp.Address.ProgramKeyCollection = V61toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If
      If Not IsNothing(_DeviceData.Authentication) Then
        ' Authentication is only created when the source has one.
        _tmp.Authentication = New V612.Device.CAuthentication
        ' This option decides how CAuthSetting.ConvertItem resolves a "UserSelect" track type:
        ' True gives "OnWithUserAuthentication", False gives "None". Passing Nothing as dest makes
        ' ConvertItem create the object, and AuthSetting is read without a null check, so the
        ' source must carry it.
        Dim bConvertuserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
        _tmp.Authentication.AuthSetting = V61toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvertuserSelect)

        If Not IsNothing(_DeviceData.Authentication.UserCollection) Then
          _tmp.Authentication.UserCollection = V61toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
        End If
        If Not IsNothing(_DeviceData.Authentication.TrackCollection) Then
          _tmp.Authentication.TrackCollection = V61toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If
      Return _tmp
    End Function
  End Class
End Namespace
