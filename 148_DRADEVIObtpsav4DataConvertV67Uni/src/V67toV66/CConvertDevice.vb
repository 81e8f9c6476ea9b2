' Converts a V67 device and its data into V66 objects. DevicetoV66 copies six identification
' fields. DataDatatoV66 builds the V66 data by handing each address and authentication collection
' to the converter for its type, and skips any section the source lacks. The application options
' and the monochrome flag are passed only to the authentication converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV66.UserAuth

Namespace V67toV66
  Public Class CConvertDevice

    Public Shared Function DevicetoV66(ByVal _Device As DataObjectV67.CDevice) As DataObjectV66.CDevice
      ' The local variable named V67 holds the new V66 device.
      Dim V67 As New DataObjectV66.CDevice

      V67.FWVersion = _Device.FWVersion
      V67.HostAddress = _Device.HostAddress
      V67.MacAddress = _Device.MacAddress
      V67.ModelName = _Device.ModelName
      V67.SysName = _Device.SysName
      V67.SysObjectId = _Device.SysObjectId

      Return V67
    End Function

    Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
      Dim _BulkFunctionConvertUserSelect As Boolean
      Dim V6DeviceData As New DataObjectV66.Device.CDeviceData

      ' Address is always created, even when the source has none, whereas Authentication stays
      ' unset when the source has none.
      V6DeviceData.Address = New DataObjectV66.Device.CAddress
      If _DeviceData.Address IsNot Nothing Then

        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          ' One-touch entries go through CreateCollection, which drops NotRegistered send modes;
          ' groups and program keys are converted in full.
          V6DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If

        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          V6DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If

        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          V6DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      If _DeviceData.Authentication IsNot Nothing Then
        V6DeviceData.Authentication = New DataObjectV66.Device.CAuthentication
        _BulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect
        ' BulkFunctionConvertUserSelect is passed as IsNeedTrack, which decides how a UserSelect
        ' track type is resolved.
        V6DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _BulkFunctionConvertUserSelect)

        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          V6DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
        End If
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          ' IsMonochrome is used only by the track conversion.
          V6DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
        End If
      End If
      Return V6DeviceData
    End Function

  End Class
End Namespace
