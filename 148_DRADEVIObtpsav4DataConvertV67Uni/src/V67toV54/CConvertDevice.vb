' Builds V54 device objects from V67 ones. DeviceToV54 copies the device identity fields.
' DataDataToV54 assembles the device data by handing each V67 sub-collection to its per-type
' converter and storing the V54 collection it returns. The application options and the monochrome
' flag are passed down to the user-auth converters, where they decide how track types and color
' limits are mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV54


Namespace V67toV54
  Public Class CConvertDevice
    ''' <summary>
    ''' Only these six identity fields are carried into a new V54 device.
    ''' </summary>
    Public Shared Function DeviceToV54(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As CDevice
      Dim Ret As New DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
      Ret.FWVersion = _Device.FWVersion
      Ret.HostAddress = _Device.HostAddress
      Ret.MacAddress = _Device.MacAddress
      Ret.ModelName = _Device.ModelName
      Ret.SysName = _Device.SysName
      Ret.SysObjectId = _Device.SysObjectId
      Return Ret
    End Function
    Public Shared Function DataDataToV54(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData
      Dim Ret As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData

      ' The Address container is always created, even when the source has no address data, so the
      ' result never has Nothing here.
      Ret.Address = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAddress

      If Not _DeviceData.Address Is Nothing Then
        If Not _DeviceData.Address.AbbrCollection Is Nothing Then
          Ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
          Ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
          Ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' Unlike Address, Authentication stays Nothing when the source has none.
      If Not _DeviceData.Authentication Is Nothing Then
        Ret.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAuthentication

        Dim IsEnableUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

        ' No existing setting is passed, so ConvertItem creates a fresh one. The user-select
        ' option becomes its IsNeedTrack argument, which decides whether a "UserSelect" track type
        ' becomes "OnWithUserAuthentication" or "None".
        Ret.Authentication.AuthSetting = UnityToUnity.V67toV54.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsEnableUserSelect)

        If Not _DeviceData.Authentication.UserCollection Is Nothing Then
          Ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
        End If
        If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
          Ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
        End If
      End If
      Return Ret
    End Function
  End Class
End Namespace
