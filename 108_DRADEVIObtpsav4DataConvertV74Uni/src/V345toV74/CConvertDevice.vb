' Converts device-level V345 data into new V74 objects. DevicetoV74 copies the identity fields of
' a device. DataDatatoV74 builds the device data: it always creates an Address part, and fills
' each address collection only when the source has one. An Authentication part is built only when
' the source has one, and its work is handed to the UserAuth converters. The application option is
' forwarded only to the user conversion, and the monochrome flag only to the track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V345toV74
  ''' <summary>
  ''' CDeviceクラスのデータ変換を行うクラス
  ''' </summary>
  ''' <remarks>V345からV74への変換を行う(移植開発)</remarks>
  Public Class CConvertDevice

#Region "Public Method"

    ''' <summary>
    ''' Device全体を変換する。
    ''' </summary>
    ''' <param name="_Device">変換するオブジェクト(Version345)</param>
    ''' <returns>変換後のオブジェクト(Version74)</returns>
    ''' <remarks>V345からV74への変換を行う(移植開発)</remarks>
    Public Shared Function DevicetoV74(ByVal _Device As DataObjectV345.CDevice) As DataObjectV74.CDevice

      ' A new V74 device is always returned and the source is only read; _Device must not be
      ' Nothing, since its fields are read without a check.
      Dim _V74Device As New DataObjectV74.CDevice
      With _V74Device
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId
      End With
      Return _V74Device

    End Function

    ''' <summary>
    ''' DeviceData全体を変換する。
    ''' </summary>
    ''' <param name="_DeviceData">変換するオブジェクト(Version345)</param>
    ''' <returns>変換後のオブジェクト(Version74)</returns>
    ''' <remarks>V345からV74への変換を行う(移植開発)</remarks>
    Public Shared Function DataDatatoV74( _
                            ByVal _DeviceData As DataObjectV345.Device.CDeviceData, _
                            ByVal _AppOption As CAppOption, _
                            ByVal IsMonochrome As Boolean _
                        ) As DataObjectV74.Device.CDeviceData


      Dim _V74DeviceData As New DataObjectV74.Device.CDeviceData

      ' Address is created even when the source has none, so callers always get a non-null
      ' Address; collections missing from the source are left as the new Address's defaults.
      _V74DeviceData.Address = New DataObjectV74.Device.CAddress()
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          _V74DeviceData.Address.AbbrCollection = _
              Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          _V74DeviceData.Address.GroupAbbrCollection = _
              Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          _V74DeviceData.Address.ProgramKeyCollection = _
              Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' The V74 Authentication is assigned only when the source has one; otherwise the new device
      ' data keeps whatever its constructor set.
      If _DeviceData.Authentication IsNot Nothing Then
        _V74DeviceData.Authentication = New DataObjectV74.Device.CAuthentication
        ' Passing Nothing as the target makes ConvertItem create a new V74 setting; the source
        ' AuthSetting is not checked, so it must exist whenever Authentication does.
        _V74DeviceData.Authentication.AuthSetting = _
            UserAuth.CAuthSetting.ConvertItem( _
                _DeviceData.Authentication.AuthSetting, Nothing)
        ' Each collection is checked separately, so a missing user list does not stop the track
        ' list from being converted.
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          _V74DeviceData.Authentication.UserCollection = _
              UserAuth.CUser.CreateCollection( _
                  _DeviceData.Authentication.UserCollection, _AppOption)
        End If
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          _V74DeviceData.Authentication.TrackCollection = _
              UserAuth.CTrack.CreateCollection( _
                  _DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return _V74DeviceData

    End Function

#End Region

  End Class
End Namespace
