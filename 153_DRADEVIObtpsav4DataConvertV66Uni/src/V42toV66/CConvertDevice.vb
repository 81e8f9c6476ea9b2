' Converts top-level V4.2 device records into V6.6 form. DevicetoV66 copies the device identity
' fields into a fresh object. DataDatatoV66 builds a new V6.6 device-data object and delegates
' each part to the matching converter: address book collections to the Address classes, and
' authentication settings, users and tracks to the UserAuth classes. The application option and
' monochrome flag are only forwarded to the user and track converters.
Imports DRADEVIO.bt.psa.v4

Namespace V42toV66
  Public Class CConvertDevice

#Region "Convert"
    ''' <summary>
    ''' バージョンV6.6
    ''' </summary>
    ''' <param name="_Device">デバイス情報(デバイス情報V4.2)</param>
    ''' <returns>デバイス情報(デバイス情報V6.6)</returns>
    Public Shared Function DevicetoV66(ByVal _Device As DataObjectV42.CDevice) As DataObjectV66.CDevice

      ' A fresh V6.6 object is always returned; the six identity fields are copied without change.
      Dim obj As New DataObjectV66.CDevice

      obj.FWVersion = _Device.FWVersion
      obj.HostAddress = _Device.HostAddress
      obj.MacAddress = _Device.MacAddress
      obj.ModelName = _Device.ModelName
      obj.SysName = _Device.SysName
      obj.SysObjectId = _Device.SysObjectId

      Return obj

    End Function

#End Region


#Region "Convert"
    ''' <summary>
    ''' バージョンV6.6
    ''' </summary>
    ''' <param name="_DeviceData">マスタデータ情報(マスタデータ情報V4.2)</param>
    ''' <returns>マスタデータ情報(マスタデータ情報V6.6)</returns>
    Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, _
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) _
                                        As DataObjectV66.Device.CDeviceData

      Dim objDeviceData As New DataObjectV66.Device.CDeviceData

      '宛先情報
      objDeviceData.Address = New DataObjectV66.Device.CAddress

      ' The V6.6 Address object is created even when the source has none, and each sub-collection
      ' is converted only when its source is present; otherwise it keeps whatever the new CAddress
      ' starts with.
      If (_DeviceData.Address IsNot Nothing) Then
        ' コレクション
        If _DeviceData.Address.AbbrCollection IsNot Nothing = True Then
          '個別宛先
          objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing = True Then
          'グループ
          objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing = True Then
          'プログラム
          objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' Authentication is created only when the source has it, so a V4.2 record without
      ' authentication leaves it unset in the result.
      If (_DeviceData.Authentication IsNot Nothing) Then
        objDeviceData.Authentication = New DataObjectV66.Device.CAuthentication
        ' Passing Nothing as the destination makes CAuthSetting.ConvertItem create a new V6.6
        ' setting object.
        objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

        If _DeviceData.Authentication.UserCollection IsNot Nothing = True Then
          ' Only the user conversion receives oAppOption; only the track conversion below receives
          ' IsMonochrome.
          objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
        End If
        '認証キー
        If _DeviceData.Authentication.TrackCollection IsNot Nothing = True Then
          objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If

      End If

      Return objDeviceData
    End Function
#End Region
  End Class

End Namespace
