' Maps V511s device records to V67 ones. DevicetoV67 copies the device identity fields.
' DataDatatoV67 rebuilds the address and authentication data by handing each part to its per-type
' converter, skipping any part the source lacks.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V511stoV67.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V511stoV67.UserAuth
Namespace V511stoV67
  Public Class CConvertDevice
    ''' <summary>
    ''' Creates a new V67 device and copies six identity fields; nothing else on the result is set
    ''' here.
    ''' </summary>
    Public Shared Function DevicetoV67(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
      Dim _DeviceV67 As New DataObjectV67.CDevice
      _DeviceV67.FWVersion = _Device.FWVersion
      _DeviceV67.HostAddress = _Device.HostAddress
      _DeviceV67.MacAddress = _Device.MacAddress
      _DeviceV67.ModelName = _Device.ModelName
      _DeviceV67.SysName = _Device.SysName
      _DeviceV67.SysObjectId = _Device.SysObjectId
      Return _DeviceV67
    End Function
    ''' <summary>
    ''' The result always has an Address object, which stays empty when the source has none, while
    ''' Authentication is created only when the source has one. oAppOption goes only to the user
    ''' conversion and IsMonochrome only to the track conversion.
    ''' </summary>
    Public Shared Function DataDatatoV67(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData, _
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
      Dim _DeviceDataV67 As New DataObjectV67.Device.CDeviceData


      '  Address
      _DeviceDataV67.Address = New DataObjectV67.Device.CAddress
      With _DeviceDataV67.Address
        ' Each collection is converted only when present; a missing one leaves whatever the new
        ' CAddress holds by default.
        If (_DeviceData.Address IsNot Nothing) Then
          'Abbr
          If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then .AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

          'GroupAbbr
          If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then _
            .GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
          'ProgramKey
          If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then _
            .ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End With
      ' Authentication
      If (_DeviceData.Authentication IsNot Nothing) Then
        ' AuthSetting is converted with Nothing as the destination, so CAuthSetting.ConvertItem
        ' builds a fresh V67 object for it.
        _DeviceDataV67.Authentication = New DataObjectV67.Device.CAuthentication
        'AuthSetting
        _DeviceDataV67.Authentication.AuthSetting = _
        CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
        'User
        If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then _
          _DeviceDataV67.Authentication.UserCollection = _
          CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)

        'Track
        If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then _
          _DeviceDataV67.Authentication.TrackCollection = _
            CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

      End If
      Return _DeviceDataV67
    End Function
  End Class
End Namespace
