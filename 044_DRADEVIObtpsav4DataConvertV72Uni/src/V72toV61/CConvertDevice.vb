' Builds the top-level V61 device objects from their V72 forms. DeviceToV61 copies the device
' identity. DataDataToV61 assembles the address and authentication parts by calling the per-area
' converters, and passes along app options that decide how track and colour settings are mapped.
Namespace V72toV61
  Public Class CConvertDevice


    ''' <summary>
    ''' Copies only these six identity properties into a new object. Any other V72 device member is
    ''' not carried over.
    ''' </summary>
    Public Shared Function DeviceToV61(ByVal _Device As DataObjectV72.CDevice) As DataObjectV61.CDevice
      Return New DataObjectV61.CDevice With {
        .FWVersion = _Device.FWVersion,
        .HostAddress = _Device.HostAddress,
        .MacAddress = _Device.MacAddress,
        .ModelName = _Device.ModelName,
        .SysName = _Device.SysName,
        .SysObjectId = _Device.SysObjectId
    }
    End Function


    Public Shared Function DataDataToV61(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData
      ' The result is always new. Any part whose source is Nothing keeps the default that the V61
      ' constructor gives it.
      Dim dstDeviceData As New DataObjectV61.Device.CDeviceData

      ' Address
      dstDeviceData.Address = New DataObjectV61.Device.CAddress

      ' The Address container is created even when the source has none. Each collection is
      ' converted only when its source is non-Nothing; otherwise it stays at its default.
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          dstDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If

        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          dstDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If

        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          dstDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' Authentication
      If _DeviceData.Authentication IsNot Nothing Then
        ' Authentication is created only when the source has it. AuthSetting is then converted
        ' without a Nothing check, so the source must carry one.
        dstDeviceData.Authentication = New DataObjectV61.Device.CAuthentication

        ' This option becomes the IsNeedTrack flag in CAuthSetting.ConvertItem. When true, a V72
        ' TrackType of "UserSelect" becomes "OnWithUserAuthentication"; when false, it becomes
        ' "None".
        Dim bIsTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

        ' AuthSetting
        dstDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsTrack)

        ' UserList
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          dstDeviceData.Authentication.UserCollection = DataConvertV72.UnityToUnity.V72toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
        End If

        ' TrackList
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          ' IsMonochrome is used only by the track conversion.
          dstDeviceData.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V72toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
        End If
      End If

      Return dstDeviceData
    End Function

  End Class
End Namespace
