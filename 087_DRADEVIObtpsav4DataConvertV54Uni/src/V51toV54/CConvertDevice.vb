' Converts device identity and device data from V51 to V54. DevicetoV54 copies six identity fields
' into a new object. DataDatatoV54 builds a new device data object and delegates the address book
' and user authentication parts to the converters in the Address and UserAuth namespaces. It
' passes the app option and monochrome flag on to the user converter, and the monochrome flag to
' the track converter.
Namespace V51toV54

    Public Class CConvertDevice
        ''' <summary>
        ''' Convert Device
        ''' </summary>
        ''' <param name="_Device">Device object</param>
        ''' <returns>Device object</returns>
        Public Shared Function DevicetoV54(ByVal _Device As DataObjectV51.CDevice) As DataObjectV54.CDevice
            ' Always returns a new V54 object; firmware, host, MAC, model, system name and object
            ' id are copied as they are.
            Dim _DeviceV51 As New DataObjectV54.CDevice
            _DeviceV51.FWVersion = _Device.FWVersion
            _DeviceV51.HostAddress = _Device.HostAddress
            _DeviceV51.MacAddress = _Device.MacAddress
            _DeviceV51.ModelName = _Device.ModelName
            _DeviceV51.SysName = _Device.SysName
            _DeviceV51.SysObjectId = _Device.SysObjectId
            Return _DeviceV51
        End Function

        Public Shared Function DataDatatoV54(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData
            Dim _DeviceDataV51 As New DataObjectV54.Device.CDeviceData
            ' Address is always created, even when the source has none, so the result never has a
            ' Nothing Address. Each of its collections is converted only when the source
            ' collection exists; otherwise it keeps whatever the new CAddress starts with.
            _DeviceDataV51.Address = New DataObjectV54.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV51.Address.AbbrCollection = DataConvertV54.UnityToUnity.V51toV54.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV51.Address.GroupAbbrCollection = DataConvertV54.UnityToUnity.V51toV54.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV51.Address.ProgramKeyCollection = DataConvertV54.UnityToUnity.V51toV54.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset when the source has none. AuthSetting is
            ' converted with a Nothing target, so the converter creates a fresh V54 setting.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataV51.Authentication = New DataObjectV54.Device.CAuthentication
                _DeviceDataV51.Authentication.AuthSetting = DataConvertV54.UnityToUnity.V51toV54.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' User and track collections are converted only when present; IsMonochrome is
                    ' handed to both converters unchanged.
                    _DeviceDataV51.Authentication.UserCollection = DataConvertV54.UnityToUnity.V51toV54.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV51.Authentication.TrackCollection = DataConvertV54.UnityToUnity.V51toV54.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If


            Return _DeviceDataV51
        End Function

    End Class
End Namespace
