' Builds V5211 device objects from V51 ones. Devicetov5211 copies only the identity fields
' (firmware version, host and MAC address, model, system name and object id) into a new device.
' DataDatatov5211 always creates a new address block and fills its abbreviation, group and
' program-key collections only where the V51 collection exists, handing each one to its Address
' converter. The authentication block is created only when the source has one; auth settings,
' users and tracks are passed to the UserAuth converters along with the monochrome flag.
Imports psaplugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports mfplist = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports mfplistDevice = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace V51tov5211

  Public Class CConvertDevice

    ''' <summary>
    ''' Überführung der Device Ebene von V51 nach V5211
    ''' </summary>
    ''' <param name="_Device">das zu ändernde Device</param>
    ''' <returns>zugeschnittene Device Ebene V5211</returns>
    ''' <remarks></remarks>
    Public Shared Function Devicetov5211(ByVal _Device As DataObjectV51.CDevice) As DataObjectV5211.CDevice
      ' Only the six fields below are carried over; every other member of the new device keeps the
      ' value its constructor gives it.
      Dim NewDevice As New mfplist.CDevice()

      With NewDevice
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId
      End With

      Return NewDevice

    End Function

    ''' <summary>
    ''' Ueberfuehrung der DeviceData von V51 nach V5211
    ''' </summary>
    ''' <param name="_DeviceData">die zu aendernde DeviceData</param>
    ''' <param name="oAppOption"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <returns></returns>
    Public Shared Function DataDatatov5211(ByVal _DeviceData As DataObjectV51.Device.CDeviceData,
                                           ByVal oAppOption As psaplugin.AppOption.CAppOption,
                                           ByVal IsMonochrome As Boolean) _
            As DataObjectV5211.Device.CDeviceData

      Dim resultData As New mfplist.Device.CDeviceData()

      ' The address object is created even when the source has no address, so callers always
      ' receive a non-null Address whose collections stay at their defaults.
      resultData.Address = New mfplistDevice.CAddress()
      With resultData.Address

        If Not _DeviceData.Address Is Nothing Then
          With _DeviceData.Address
            If Not .AbbrCollection Is Nothing Then
              resultData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not .GroupAbbrCollection Is Nothing Then
              resultData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not .ProgramKeyCollection Is Nothing Then
              resultData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
          End With
        End If

      End With

      If Not _DeviceData.Authentication Is Nothing Then
        resultData.Authentication = New mfplistDevice.CAuthentication
        With resultData.Authentication

          ' Passing Nothing as dest makes ConvertItem create a fresh setting; AuthSetting is not
          ' null-checked, so it must be present whenever Authentication is.
          .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
          If Not _DeviceData.Authentication.UserCollection Is Nothing Then
            ' Both users and tracks receive IsMonochrome, but only the user conversion also gets
            ' oAppOption.
            resultData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
          End If

          If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
            resultData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
          End If

        End With
      End If

      Return resultData

    End Function

  End Class
End Namespace
