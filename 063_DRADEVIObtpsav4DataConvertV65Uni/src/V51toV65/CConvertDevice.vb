' Converts top-level device records from V51 to V65. DevicetoV65 copies the device identity
' fields. DataDatatoV65 builds the V65 device data by passing the address collections and the
' authentication block to their own converters, checking each V51 part for Nothing first.
Namespace V51toV65
    Public Class CConvertDevice
#Region "Machine"
        Public Shared Function DevicetoV65(ByVal _Device As DataObjectV51.CDevice) As DataObjectV65.CDevice
            Dim CDevice As New DataObjectV65.CDevice
            ' Debug.Print only emits output when the DEBUG constant is defined. It writes the
            ' firmware version to the debug listeners and does not affect the result.
            Debug.Print(_Device.FWVersion)
            CDevice.FWVersion = _Device.FWVersion
            CDevice.HostAddress = _Device.HostAddress
            CDevice.MacAddress = _Device.MacAddress
            CDevice.ModelName = _Device.ModelName
            CDevice.SysName = _Device.SysName
            CDevice.SysObjectId = _Device.SysObjectId

            Return CDevice
        End Function
#End Region

#Region "DeviceData"
        Public Shared Function DataDatatoV65(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.CDeviceData
            Dim _CDeviceData As New DataObjectV65.Device.CDeviceData
            ' The V65 Address is created even when the V51 data has no address, so the result
            ' always carries one. Each of its three collections is set only if its V51 counterpart
            ' exists.
            _CDeviceData.Address = New DataObjectV65.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _CDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _CDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _CDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is created only when the source has one. AuthSetting is converted
            ' with a Nothing destination, so a fresh V65 object is made. oAppOption goes only to
            ' the user conversion, while IsMonochrome goes to both the user and the track
            ' conversions.
            If Not _DeviceData.Authentication Is Nothing Then
                _CDeviceData.Authentication = New DataObjectV65.Device.CAuthentication
                _CDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _CDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)

                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _CDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _CDeviceData
        End Function

#End Region


    End Class
End Namespace
