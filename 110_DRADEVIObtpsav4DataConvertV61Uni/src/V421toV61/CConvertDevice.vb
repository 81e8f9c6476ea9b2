' Maps a V421 device and its device data to the V61 data objects. DevicetoV61 copies the device
' identity fields. DataDatatoV61 builds the V61 device data and hands each address and
' authentication part to its converter under V421toV61, passing the application option to the user
' conversion and the monochrome flag to the track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V421toV61.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V421toV61
  Public Class CConvertDevice

#Region "デバイス情報全体"
    ''' <summary>
    ''' DataObjectバージョン4.2.1用からダウンロード用へ変換。
    ''' </summary>
    ''' <param name="_Device">変換する情報[DataObjectV421]</param>
    ''' <returns>変換情報[DataObjectV61]</returns>
    Public Shared Function DevicetoV61(ByVal _Device As DataObjectV421.CDevice) As DataObjectV61.CDevice
      ' Only these six identity fields are carried over; every other V61 property keeps its
      ' constructor default.
      Dim _V61Device As New DataObjectV61.CDevice()
      With _V61Device
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId
      End With

      Return _V61Device
    End Function

    ''' <summary>
    ''' DataObjectバージョン4.2.1用から61用へ変換。
    ''' </summary>
    ''' <param name="_DeviceData">変換する情報[DataObjectV421.CDeviceData]</param>
    ''' <returns>変換情報[DataObjectV61.CDeviceData]</returns>
    Public Shared Function DataDatatoV61(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, _
                                         ByVal oAppOption As CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData

      Dim _V61DeviceData As New DataObjectV61.Device.CDeviceData()

      ' The V61 Address object is created even when the source has none, so callers always get a
      ' non-null Address; its collections keep their defaults unless the source supplies them.
      _V61DeviceData.Address = New DataObjectV61.Device.CAddress()
      If Not _DeviceData.Address Is Nothing Then
        If Not _DeviceData.Address.AbbrCollection Is Nothing Then
          _V61DeviceData.Address.AbbrCollection = V421toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
          _V61DeviceData.Address.GroupAbbrCollection = V421toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
          _V61DeviceData.Address.ProgramKeyCollection = V421toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' Authentication is treated differently: when the source has no authentication, the V61
      ' property is left unset rather than created.
      If Not _DeviceData.Authentication Is Nothing Then
        _V61DeviceData.Authentication = New DataObjectV61.Device.CAuthentication()
        ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new setting; the source
        ' AuthSetting is dereferenced there and must not be Nothing.
        _V61DeviceData.Authentication.AuthSetting = V421toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

        If Not _DeviceData.Authentication.UserCollection Is Nothing Then
          _V61DeviceData.Authentication.UserCollection = V421toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
        End If

        If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
          _V61DeviceData.Authentication.TrackCollection = V421toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return _V61DeviceData
    End Function


#End Region
  End Class
End Namespace
