' Builds V69 device objects from V50 ones by creating new V69 instances and filling them from the
' source. DevicetoV69 carries over the device identity fields. DataDatatoV69 converts the address
' book and authentication data by delegating each collection to the matching V50toV69 converter
' class, skipping any part the source lacks.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address

Namespace V50toV69
Public Class CConvertDevice

    ''' <summary>
    ''' Convert device V50 to V69
    ''' </summary>
    ''' <param name="_Device">device from V50</param>
    ''' <returns>converted device V69</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV69(ByVal _Device As DataObjectV50.CDevice) As DataObjectV69.CDevice
        ' A new V69 device is always returned. Only the six identity fields below are set on it,
        ' and the V50 object is only read.
        Dim device_v69 As New DataObjectV69.CDevice
        device_v69.FWVersion = _Device.FWVersion
        device_v69.HostAddress = _Device.HostAddress
        device_v69.MacAddress = _Device.MacAddress
        device_v69.ModelName = _Device.ModelName
        device_v69.SysName = _Device.SysName
        device_v69.SysObjectId = _Device.SysObjectId
        Return device_v69
    End Function

    Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData
        Dim DeviceData_v69 As New DataObjectV69.Device.CDeviceData
        ' Address is always created, even when the source has none. A collection missing from the
        ' source is left as the new CAddress holds it, not set to an empty converted collection.
        DeviceData_v69.Address = New DataObjectV69.Device.CAddress

        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                DeviceData_v69.Address.AbbrCollection = DataConvertV69.UnityToUnity.V50toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                DeviceData_v69.Address.GroupAbbrCollection = DataConvertV69.UnityToUnity.V50toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                DeviceData_v69.Address.ProgramKeyCollection = DataConvertV69.UnityToUnity.V50toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has it. Otherwise the result keeps
        ' whatever Authentication value a new CDeviceData holds.
        If Not _DeviceData.Authentication Is Nothing Then
            DeviceData_v69.Authentication = New DataObjectV69.Device.CAuthentication
            ' Passing Nothing as dest makes the converter create a fresh V69 setting. AuthSetting
            ' itself is not checked for Nothing before conversion.
            DeviceData_v69.Authentication.AuthSetting = DataConvertV69.UnityToUnity.V50toV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                DeviceData_v69.Authentication.UserCollection = DataConvertV69.UnityToUnity.V50toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                DeviceData_v69.Authentication.TrackCollection = DataConvertV69.UnityToUnity.V50toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return DeviceData_v69
    End Function

End Class
End Namespace
