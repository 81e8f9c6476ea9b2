' Converts device records from the older data-object layout to the newer one. Devicetov52 copies a
' device's identity fields into a new object. DataDatatov52 builds new device data by handing the
' address and authentication parts to the converters in the Address and UserAuth namespaces. It
' forwards the application option only to the user conversion.
Namespace V421tov52
Public Class CConvertDevice

    ''' <summary>
    ''' Convert from DeviceV421 to DeviceV52
    ''' </summary>
    ''' <param name="_Device">DeviceV421</param>
    ''' <returns>DeviceV52</returns>
    Public Shared Function Devicetov52(ByVal _Device As DataObjectV421.CDevice) As DataObjectV52.CDevice
        ' Only these six properties are copied; every other property of the new device keeps the
        ' value its constructor gives it.
        Dim tmpDevice As New DataObjectV52.CDevice
        tmpDevice.FWVersion = _Device.FWVersion
        tmpDevice.HostAddress = _Device.HostAddress
        tmpDevice.MacAddress = _Device.MacAddress
        tmpDevice.ModelName = _Device.ModelName
        tmpDevice.SysName = _Device.SysName
        tmpDevice.SysObjectId = _Device.SysObjectId

        Return tmpDevice
    End Function

    ''' <summary>
    ''' Convert from DeviceDataV421 to DeviceDataV52
    ''' </summary>
    ''' <param name="_DeviceData">DeviceDataV421</param>
    ''' <returns>DeviceDataV52</returns>
    Public Shared Function DataDatatov52(ByVal _DeviceData As DataObjectV421.Device.CDeviceData,
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV52.Device.CDeviceData

        Dim tmpDeviceData As New DataObjectV52.Device.CDeviceData

        'Convert Address
        tmpDeviceData.Address = New DataObjectV52.Device.CAddress
        ' An Address object is created even when the source has none, so the result always has
        ' one. Each collection is converted only when the source holds it; otherwise the new
        ' Address keeps its own default.
        If _DeviceData.Address Is Nothing = False Then
            If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                tmpDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                tmpDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                tmpDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Convert Authentication
        If _DeviceData.Authentication Is Nothing = False Then
            ' Authentication is built only when the source has one. AuthSetting is converted with
            ' a Nothing target, so ConvertItem creates a fresh setting object. It is read without
            ' a check, so the source AuthSetting must exist.
            tmpDeviceData.Authentication = New DataObjectV52.Device.CAuthentication
            tmpDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                tmpDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                tmpDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return tmpDeviceData

    End Function

End Class
End Namespace
