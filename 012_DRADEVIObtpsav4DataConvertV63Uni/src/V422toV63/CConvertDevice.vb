' Maps V42.2 device objects to their V6.3 counterparts, handing each part to the converters in the
' Address and UserAuth namespaces. DevicetoV63 copies the device identity fields. DataDatatoV63
' builds new device data from the phone book and authentication parts, skipping any source
' collection that is Nothing. The application option and the monochrome flag are only passed
' through to the user and track collection converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V422toV63.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V422toV63.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V422toV63


Namespace V422toV63

  Public Class CConvertDevice

    Public Shared Function DevicetoV63( _
      ByVal _Device As DataObjectV422.CDevice _
    ) As DataObjectV63.CDevice

      ' Only these six identity fields are copied into a newly created V6.3 device.
      Dim _ResultDevice As New DataObjectV63.CDevice
      With _ResultDevice
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId

      End With

      Return _ResultDevice

    End Function

    ''' <summary>
    ''' 装置データの変換
    ''' </summary>
    ''' <param name="_DeviceData">変換する装置データ</param>
    ''' <returns>変換した装置データ</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV63(
      ByVal _DeviceData As DataObjectV422.Device.CDeviceData,
     ByVal oAppOption As AppOption.CAppOption,
     ByVal IsMonochrome As Boolean
    ) As DataObjectV63.Device.CDeviceData
      Dim _ResultDeviceData As New DataObjectV63.Device.CDeviceData

      '電話帳  
      _ResultDeviceData.Address = New DataObjectV63.Device.CAddress
      ' The Address container is always created, even when the source has none, so the result
      ' always has an Address; each of its three collections is converted only when the source
      ' holds it, and otherwise stays as the new CAddress leaves it.
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          _ResultDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If

        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          _ResultDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If

        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          _ResultDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If


      '認証連携
      If _DeviceData.Authentication IsNot Nothing Then
        _ResultDeviceData.Authentication = New DataObjectV63.Device.CAuthentication
        With _ResultDeviceData.Authentication
          ' A literal Nothing is passed as the ByRef destination, so ConvertItem always builds a
          ' new authentication setting here; the source AuthSetting is passed on without a check.
          .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
          If _DeviceData.Authentication.UserCollection IsNot Nothing Then
            .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
          End If
          If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
            .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
          End If
        End With
      End If

      Return _ResultDeviceData
    End Function

  End Class

End Namespace
