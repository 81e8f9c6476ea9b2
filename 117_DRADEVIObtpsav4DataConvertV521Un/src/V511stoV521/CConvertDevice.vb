' Converts top-level device objects from the V511s model to the V521 model. DevicetoV521 copies
' the device identity fields. DataDatatoV521 assembles the device data by handing the address and
' authentication parts to the per-area converters, skipping any part the source lacks.
Namespace V511stoV521
Public Class CConvertDevice
    ''' <summary>
    ''' Returns a new V521 device holding only these six identity fields; nothing else from the
    ''' source is carried over.
    ''' </summary>
    Public Shared Function DevicetoV521(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV521.CDevice
        Dim oTemp As New DataObjectV521.CDevice
        oTemp.FWVersion = _Device.FWVersion
        oTemp.HostAddress = _Device.HostAddress
        oTemp.MacAddress = _Device.MacAddress
        oTemp.ModelName = _Device.ModelName
        oTemp.SysName = _Device.SysName
        oTemp.SysObjectId = _Device.SysObjectId
        Return oTemp
    End Function

    Public Shared Function DataDatatoV521(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData
        Dim oDeviceData As New DataObjectV521.Device.CDeviceData
        Dim oAddress As New DataObjectV521.Device.CAddress
        ' The result always gets an Address object, which stays empty when the source has none;
        ' each collection is converted only when present and otherwise left at the new object's
        ' default.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                oAddress.AbbrCollection = DataConvertV521.UnityToUnity.V511stoV521.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                oAddress.GroupAbbrCollection = DataConvertV521.UnityToUnity.V511stoV521.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                oAddress.ProgramKeyCollection = DataConvertV521.UnityToUnity.V511stoV521.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        oDeviceData.Address = oAddress

        ' Unlike Address, Authentication is assigned only when the source has one, so otherwise
        ' the result's Authentication stays at its default.
        If Not _DeviceData.Authentication Is Nothing Then
            Dim oAuthentication As New DataObjectV521.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a fresh setting. The app option
            ' goes only to the user conversion, and IsMonochrome only to the track conversion.
            oAuthentication.AuthSetting = DataConvertV521.UnityToUnity.V511stoV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                oAuthentication.UserCollection = DataConvertV521.UnityToUnity.V511stoV521.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                oAuthentication.TrackCollection = DataConvertV521.UnityToUnity.V511stoV521.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
            oDeviceData.Authentication = oAuthentication
        End If

        Return oDeviceData
    End Function

End Class
End Namespace
