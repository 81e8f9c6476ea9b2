' Builds V42 device objects from V53 ones. DeviceToV42 copies the identifying fields, and
' DataDataToV42 converts the address book and authentication data by handing each collection to
' the V53toV42 converters, skipping any source collection that is Nothing.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV42.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV42.UserAuth

Namespace V53toV42
Public Class CConvertDevice
  ''' <summary>
  ''' Copies only these six identity fields; no device data is carried across.
  ''' </summary>
  Public Shared Function DeviceToV42(ByVal _Device As DataObjectV53.CDevice) As DataObjectV42.CDevice
    Dim deviceV42 As New DataObjectV42.CDevice

    With deviceV42

      .FWVersion = _Device.FWVersion
      .HostAddress = _Device.HostAddress
      .MacAddress = _Device.MacAddress
      .ModelName = _Device.ModelName
      .SysName = _Device.SysName
      .SysObjectId = _Device.SysObjectId
    End With

    Return deviceV42
  End Function

  Public Shared Function DataDataToV42(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV42.Device.CDeviceData
    Dim needTrack As Boolean
    Dim deviceDataV42 As New DataObjectV42.Device.CDeviceData
    With deviceDataV42
      'Address
      .Address = New DataObjectV42.Device.CAddress
      ' The destination address object is created even when the source has none, so the result
      ' holds an empty address rather than Nothing.
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          ' CreateCollection is used here rather than Convert, so box, fax and SIP fax entries are
          ' dropped from the result.
          .Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          .Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          .Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      'UserAuth
      If _DeviceData.Authentication IsNot Nothing Then
        ' Unlike Address, the authentication object is only created when the source has one.
        .Authentication = New DataObjectV42.Device.CAuthentication
        ' The application option decides whether track handling is requested when the auth setting
        ' is converted; the user converter receives the whole option object instead.
        needTrack = _AppOption.BulkFunctionConvertUserSelect
        .Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, needTrack)
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          .Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
        End If
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          .Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
        End If
      End If


    End With

    Return deviceDataV42
  End Function
End Class
End Namespace
