' Builds V51 device objects from V421 ones. DeviceTov51 copies the device's identity fields into a
' new object. DataDataTov51 assembles the device data by handing each address book collection and
' each authentication part to the matching converter in UnityToUnity.V421tov51, and skips any part
' that is Nothing in the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace V421tov51
Public Class CConvertDevice

   ''' <summary>
   ''' Only these six fields are carried over; every other member of the new CDevice keeps the value
   ''' it gets on construction.
   ''' </summary>
   Public Shared Function DeviceTov51(ByVal _Device As DataObjectV421.CDevice) As CDevice
      Dim dst As New CDevice
      dst.FWVersion = _Device.FWVersion
      dst.HostAddress = _Device.HostAddress
      dst.MacAddress = _Device.MacAddress
      dst.ModelName = _Device.ModelName
      dst.SysName = _Device.SysName
      dst.SysObjectId = _Device.SysObjectId
      Return dst
   End Function

   ''' <summary>
   ''' The address book container is created even when the source has none, so callers always get a
   ''' non-Nothing Address whose collections keep their defaults when not converted. Authentication,
   ''' by contrast, is set only when the source has it.
   ''' </summary>
   Public Shared Function DataDataTov51(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, _
                                        ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData
      'デバイスデータ初期化
      Dim _DeviceData51 As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

      '機器アドレス帳
      _DeviceData51.Address = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAddress()

      If _DeviceData.Address IsNot Nothing Then 'アドレス帳なしの場合、未取得のためnull
         '機器アドレス帳(個人宛先)
         If _DeviceData.Address.AbbrCollection IsNot Nothing Then
            _DeviceData51.Address.AbbrCollection = _
            UnityToUnity.V421tov51.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
         End If

         '機器アドレス帳データ(グループ)
         If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
            _DeviceData51.Address.GroupAbbrCollection = _
            UnityToUnity.V421tov51.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
         End If

         '機器アドレス帳データ(プログラムキー)
         If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
            _DeviceData51.Address.ProgramKeyCollection = _
            UnityToUnity.V421tov51.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
         End If
      End If

      '認証設定
      If _DeviceData.Authentication IsNot Nothing Then
         ' Nothing is passed as the destination, so CAuthSetting.ConvertItem creates a fresh V51
         ' setting object.
         _DeviceData51.Authentication = New CAuthentication
         ' 設定の取得
         _DeviceData51.Authentication.AuthSetting = _
            UnityToUnity.V421tov51.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

         'ユーザー情報
         If _DeviceData.Authentication.UserCollection IsNot Nothing Then
            ' Of all the converters called here, only the user conversion receives oAppOption.
            _DeviceData51.Authentication.UserCollection = UnityToUnity.V421tov51.UserAuth.CUser.CreateCollection( _
            _DeviceData.Authentication.UserCollection, oAppOption)
         End If

         'トラック情報
         If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
            _DeviceData51.Authentication.TrackCollection = _
            UnityToUnity.V421tov51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
         End If
      End If

      Return _DeviceData51

   End Function

End Class
End Namespace
