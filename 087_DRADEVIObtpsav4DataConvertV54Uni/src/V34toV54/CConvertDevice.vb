' Converts V34 device objects into their V54 counterparts. DevicetoV54 copies a device's identity
' fields one to one. DataDatatoV54 builds a new V54 device-data tree and hands each branch to its
' own converter: address abbreviations go to the Address converter, and authentication settings,
' users and tracks go to the UserAuth converters. Both functions return a newly created
' destination object.
Imports SRC = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DEST = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V34toV54
  Public Class CConvertDevice

    ''' <summary>
    ''' è–i‚±of
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV54(ByVal _Device As SRC.CDevice) As DEST.CDevice

      ' Only the six identity fields below are carried over; every other member of the V54 device
      ' keeps the value its constructor gives it.
      Dim destDevice As New DEST.CDevice()
      With destDevice

        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId

      End With '  with destDevice

      Return destDevice

    End Function

    ''' <summary>
    ''' DeviceDataè–i‚±of
    ''' </summary>
    ''' <param name="source">[V34 DeviceData</param>
    ''' <param name="oAppOption">[V54‰Ÿ’è€Ú</param>
    ''' <returns>f[^</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV54(ByVal source As SRC.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DEST.Device.CDeviceData

      ' V54I‚ğì¬
      Dim desDevice As New DEST.Device.CDeviceData
      ' The V54 Address object is created even when the source has no address, so the result
      ' always has a non-null Address; its AbbrCollection is filled only when both the source
      ' address and its collection exist.
      With desDevice

        ' AddressDeviceDataÁŞ¼Êİèè–i‚±of
        .Address = New DEST.Device.CAddress()
        If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
          .Address.AbbrCollection = V34toV54.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
        ' AuthenticationDeviceDataÇÌ«Á¸Ú°è–i‚±of
        If source.Authentication IsNot Nothing Then
          'Ö‚Ìæ“ª
          .Authentication = New DEST.Device.CAuthentication
          ' Passing Nothing as the destination makes ConvertItem create a fresh V54 setting; the
          ' source AuthSetting must not be Nothing, because ConvertItem reads its members
          ' directly.
          .Authentication.AuthSetting = V34toV54.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
          'ÒİÃ½ï¸ÅĞ°Á²Ø°İÜÛ°¼®İ°è–i‚±of
          If source.Authentication.UserCollection IsNot Nothing Then
            ' Of the three sub-converters, only the user converter receives the application
            ' options.
            .Authentication.UserCollection = V34toV54.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
          End If
          'TRACK°è–i‚±of
          If source.Authentication.TrackCollection IsNot Nothing Then
            .Authentication.TrackCollection = V34toV54.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
          End If
        End If
      End With '  with desDevice

      Return desDevice

    End Function
  End Class
End Namespace
