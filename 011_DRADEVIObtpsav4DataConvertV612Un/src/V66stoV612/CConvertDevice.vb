' Builds new destination-model device objects from existing ones. DevicetoV612 copies the
' identification fields of a device into a fresh instance. DataDatatoV612 assembles a new
' device-data object by passing each address collection and each authentication part to the
' converters under Device. It threads the application option and the monochrome flag to the
' converters that take them. Source parts that are Nothing are skipped.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V66stoV612.Device
Namespace V66stoV612
  Public Class CConvertDevice

    ''' <summary>
    ''' The input is already of the destination type. The result is a separate object holding only
    ''' these six fields, so no other member of the input is carried over.
    ''' </summary>
    Public Shared Function DevicetoV612(ByVal _Device As DataObjectV612.CDevice) As DataObjectV612.CDevice


      Dim _NewDevice As New DataObjectV612.CDevice

      _NewDevice.FWVersion = _Device.FWVersion
      _NewDevice.HostAddress = _Device.HostAddress
      _NewDevice.MacAddress = _Device.MacAddress
      _NewDevice.ModelName = _Device.ModelName
      _NewDevice.SysName = _Device.SysName
      _NewDevice.SysObjectId = _Device.SysObjectId

      Return _NewDevice
    End Function

    Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV66s.Device.CDeviceData, _
                                          ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData

      '値を設定したインスタンスを用意
      Dim DeviceDataV612 As New DataObjectV612.Device.CDeviceData

#Region "Address"

      ' Address is created even when the source has none, so the result always has an Address
      ' object. Its collections stay at their defaults for any source collection that is Nothing.
      DeviceDataV612.Address = New DataObjectV612.Device.CAddress

      If Not _DeviceData.Address Is Nothing Then
        If Not _DeviceData.Address.AbbrCollection Is Nothing Then
          DeviceDataV612.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
          DeviceDataV612.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
          DeviceDataV612.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

#End Region

#Region "Authentication"

      ' Unlike Address, Authentication stays unset when the source has none.
      If Not _DeviceData.Authentication Is Nothing Then
        DeviceDataV612.Authentication = New DataObjectV612.Device.CAuthentication

        ' This option decides how a UserSelect track type is resolved in CAuthSetting.ConvertItem:
        ' True becomes OnWithUserAuthentication and False becomes None.
        Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

        ' Passing Nothing as dest makes ConvertItem create a new settings object.
        DeviceDataV612.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

        If Not _DeviceData.Authentication.UserCollection Is Nothing Then
          DeviceDataV612.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
        End If

        If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
          DeviceDataV612.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If


#End Region

      Return DeviceDataV612
    End Function

  End Class
End Namespace
