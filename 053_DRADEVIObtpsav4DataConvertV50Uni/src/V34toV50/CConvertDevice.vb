' Turns V34 device objects into fresh V50 objects. DeviceToV50 copies the identity fields one to
' one. DataDataToV50 builds the device data tree and passes abbreviations, the authentication
' setting, users and tracks to their V34toV50 converters, skipping parts the source lacks. Only
' the user converter receives the application options.
Namespace V34toV50

 Public Class CConvertDevice

  Public Shared Function DeviceToV50(ByVal _Device As DataObjectV34.CDevice) As DataObjectV50.CDevice

   Dim obj As New DataObjectV50.CDevice
   With obj
    .FWVersion = _Device.FWVersion
    .HostAddress = _Device.HostAddress
    .MacAddress = _Device.MacAddress
    .ModelName = _Device.ModelName
    .SysName = _Device.SysName
    .SysObjectId = _Device.SysObjectId
   End With

   Return obj

  End Function

  Public Shared Function DataDataToV50(ByVal source As DataObjectV34.Device.CDeviceData _
                                       , oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.CDeviceData

   Dim dest As New DataObjectV50.Device.CDeviceData
   With dest
    ' Address is created even when the source has none, so the result's Address is never Nothing.
    .Address = New DataObjectV50.Device.CAddress
    If Not source.Address Is Nothing Then
     If Not source.Address.AbbrCollection Is Nothing Then
      .Address.AbbrCollection = DataConvertV50.UnityToUnity.V34toV50.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
     End If
    End If

    If Not source.Authentication Is Nothing Then
     ' Authentication is created only when the source has it, and the setting converter is given
     ' Nothing as its target.
     .Authentication = New DataObjectV50.Device.CAuthentication
     .Authentication.AuthSetting = DataConvertV50.UnityToUnity.V34toV50.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
     If Not source.Authentication.UserCollection Is Nothing Then
      .Authentication.UserCollection = DataConvertV50.UnityToUnity.V34toV50.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
     End If
     If Not source.Authentication.TrackCollection Is Nothing Then
      .Authentication.TrackCollection = DataConvertV50.UnityToUnity.V34toV50.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
     End If
    End If
   End With

   Return dest

  End Function

 End Class


End Namespace
