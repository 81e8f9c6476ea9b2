' Builds V613 device objects from V515s ones. DevicetoV613 copies a device's identity fields.
' DataDatatoV613 assembles the device data by passing the address book and authentication parts to
' the per-area converters in the Address and UserAuth namespaces. Sub-parts that are Nothing in
' the source are skipped, so those members keep whatever the new V613 object holds. The
' application option reaches only the user converter, and the monochrome flag only the track
' converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.PrintService
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Print
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Fax

Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.PrintService
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Print
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Fax

Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.Common


Namespace V515stoV613
  ''' <summary>
  ''' device data convert class
  ''' </summary>
  Public Class CConvertDevice

#Region "Public Methods"

    ''' <summary>
    ''' convert data class special judge
    ''' </summary>
    ''' <param name="_Device">V515S type source device data</param>
    ''' <returns>result return DataObject V613</returns>
    Public Shared Function DevicetoV613(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
      ' Only the six identity fields below are copied. Every other member of the result keeps what
      ' the V613 constructor gives it.
      Dim oResult As New DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
      With oResult
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId
      End With

      Return oResult
    End Function

    ''' <summary>
    ''' create V613 type device data class
    ''' </summary>
    ''' <param name="_DeviceData">V515S type source DeviceData class</param>
    ''' <param name="oAppOption">system setting class</param>
    ''' <param name="IsMonochrome">is monochrome or not</param>
    ''' <returns>result return DataObject V613</returns>
    Public Shared Function DataDatatoV613(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData
      Dim oResult As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData

      ' Address is always created, even when the source has none, so the result's Address is never
      ' Nothing. Each of the three collections is converted only when it exists in the source;
      ' otherwise it keeps its value from the new CAddress.
      oResult.Address = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAddress
      If Not _DeviceData.Address Is Nothing Then
        'set the CAbbr
        If Not _DeviceData.Address.AbbrCollection Is Nothing Then
          oResult.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        'set the CGroupAbbr
        If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
          oResult.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        'set the CProgramKey
        If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
          oResult.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      'set the CAuthentication
      If Not _DeviceData.Authentication Is Nothing Then
        ' Authentication is built only when the source has one. AuthSetting is then converted
        ' unconditionally with a Nothing destination, so CAuthSetting.ConvertItem creates a new
        ' V613 object; this means the source AuthSetting must be non-null.
        oResult.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAuthentication
        'set the AuthSetting 
        oResult.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
        'set the User
        If Not _DeviceData.Authentication.UserCollection Is Nothing Then
          ' The application option is passed through to the user converter, which decides how it
          ' is used.
          oResult.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
        End If

        'set the track
        If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
          ' The track converter takes the monochrome flag in place of the application option.
          oResult.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If

      End If

      Return oResult
    End Function

#End Region

  End Class

End Namespace
