' Builds V401 device objects from their V421 counterparts. DeviceToV401 copies a device's identity
' fields. DataDataToV401 creates the V401 containers itself and hands each collection and the
' authentication setting to the per-type converters in the V421toV401 namespaces.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV401
Public Class CConvertDevice

  '------------------------------------------------------------------------------------------------
  ' Summary:     Convert Device to V401
  ' Returns:     V401.CDevice
  '------------------------------------------------------------------------------------------------
  Public Shared Function DeviceToV401(ByVal _Device As DataObjectV421.CDevice) As DataObjectV401.CDevice
    ' Only these six identification fields are carried over, and the result is returned by
    ' assigning to the function name.
    Dim objTemp As New DataObjectV401.CDevice
    With objTemp
      .FWVersion = _Device.FWVersion
      .HostAddress = _Device.HostAddress
      .MacAddress = _Device.MacAddress
      .ModelName = _Device.ModelName
      .SysName = _Device.SysName
      .SysObjectId = _Device.SysObjectId
    End With
    DeviceToV401 = objTemp
  End Function

  ''' <summary>
  ''' Convert DataObjectV421.Device.CDeviceData to DataObjectV401.Device.CDeviceData
  ''' </summary>
  ''' <param name="_DeviceData"></param>
  ''' <return>DataObjectV401.Device.CDeviceData</return>
  ''' <remarks>
  ''' (Redmine #569) Convert Authset to V401
  ''' </remarks>
  Public Overloads Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV401.Device.CDeviceData
    Dim objTemp As New DataObjectV401.Device.CDeviceData()

    'Address
    objTemp.Address = New DataObjectV401.Device.CAddress()

    If (Not _DeviceData.Address Is Nothing) Then

      If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
        objTemp.Address.AbbrCollection = UnityToUnity.V421toV401.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
      End If

      If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
        objTemp.Address.GroupAbbrCollection = UnityToUnity.V421toV401.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
      End If

      If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
        objTemp.Address.ProgramKeyCollection = UnityToUnity.V421toV401.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
      End If

    End If
    'Authentication
    If (Not _DeviceData.Authentication Is Nothing) Then

      ' Unlike Address, Authentication stays Nothing in the result when the source has none.
      objTemp.Authentication = New DataObjectV401.Device.CAuthentication()
      ' Passing Nothing as the destination makes CAuthSetting.ConvertItem create and return a new
      ' V401 setting.
      objTemp.Authentication.AuthSetting = UnityToUnity.V421toV401.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

      If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
        ' The user and track collections are converted only when present; otherwise they keep
        ' whatever the new CAuthentication holds.
        objTemp.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
      End If

      If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
        objTemp.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
      End If
    End If

    Return objTemp
  End Function

End Class
End Namespace
