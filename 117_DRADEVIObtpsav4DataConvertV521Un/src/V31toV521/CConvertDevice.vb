' Converts v3.1 device objects into v5.2.1 ones. DevicetoV521 copies the device identity fields.
' DataDatatoV521 builds new device data, handing address abbreviations and user authentication
' data to the collection converters of the Address and UserAuth classes. It also passes the
' application options through to the user conversion.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

Namespace V31toV521
  Public Class CConvertDevice

    Public Shared Function DevicetoV521(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV521.CDevice
      Dim _NewDevice As New v4.DataObjectV521.CDevice

      With _NewDevice
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId
      End With

      Return _NewDevice
    End Function

    Public Shared Function DataDatatoV521(ByVal source As v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV521.Device.CDeviceData
      Dim dest As New v4.DataObjectV521.Device.CDeviceData

      'Address
      dest.Address = New v4.DataObjectV521.Device.CAddress
      ' The Address object is created even when the source has none, so dest.Address is never
      ' Nothing; abbreviations are copied only when both the address and its collection exist.
      If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
        dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
      End If


      'User Data ver3.1->v5.0固有の変換 key:User-Name
      If Not source.Authentication Is Nothing Then
        ' Authentication is created only when the source has it; otherwise it stays as the new
        ' CDeviceData sets it.
        dest.Authentication = New v4.DataObjectV521.Device.CAuthentication
        dest.Authentication.AuthSetting = v31toV521.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

        ' The user and track collections are each converted only when present, so a missing one is
        ' not replaced with an empty collection.
        If Not source.Authentication.UserCollection Is Nothing Then
          dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
        End If

        'ユーザー情報(キー変更あり)
        If Not source.Authentication.TrackCollection Is Nothing Then
          dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
        End If
      End If

      Return dest
    End Function


  End Class
End Namespace
