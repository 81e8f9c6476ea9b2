' Converts DataObjectV322 device objects into new DataObjectV53 objects by copying fields or
' handing parts to other converters. DevicetoV53 copies the identity fields one to one.
' DataDatatoV53 builds an address part from the abbreviated-address collection. It also builds an
' authentication part, whose setting, users and tracks are converted by the UserAuth converters.
' Nothing is shared between calls, and each call returns a fresh object.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.DeviceManagement

Namespace V322toV53
  ''' <summary>
  ''' Device の変換用クラス(トップ)
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CConvertDevice

    ''' <summary>
    ''' アプリケーション情報をV5.3用に変換する
    ''' </summary>
    ''' <param name="_Device">変換元</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As CDevice
      ' A new V53 device is created on every call and the source is only read. _Device must not be
      ' Nothing, because its fields are read directly.
      Dim nmpDevice As New CDevice

      nmpDevice.FWVersion = _Device.FWVersion
      nmpDevice.HostAddress = _Device.HostAddress
      nmpDevice.MacAddress = _Device.MacAddress
      nmpDevice.ModelName = _Device.ModelName
      nmpDevice.SysName = _Device.SysName
      nmpDevice.SysObjectId = _Device.SysObjectId

      Return nmpDevice
    End Function

    Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData _
                                         , ByVal oAppOption As CAppOption _
                                         , ByVal IsMonochrome As Boolean) _
                                         As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

      Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
      ' The destination Address is always created, even when the source has none. Authentication
      ' below is created only when the source carries one.
      dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress
      '短縮宛先情報(Abbr)の変換
      If (Not (source.Address Is Nothing)) Then
        If (Not (source.Address.AbbrCollection Is Nothing)) Then
          '	共有領域の短縮宛先情報からパーソナル短縮を除外						2013.09.22
          dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
      End If

      '認証情報(Authentication)の変換
      If (Not (source.Authentication Is Nothing)) Then
        dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication
        'UserAuth認証設定 
        dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

        '認証ユーザーコレクションをマージ 
        If (Not (source.Authentication.UserCollection Is Nothing)) Then
          dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
        End If
        '認証トラックコレクションをマージ 
        If (Not (source.Authentication.TrackCollection Is Nothing)) Then
          ' Track conversion receives the IsMonochrome flag, while user conversion above receives
          ' the application options.
          dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return dest
    End Function
  End Class

End Namespace
