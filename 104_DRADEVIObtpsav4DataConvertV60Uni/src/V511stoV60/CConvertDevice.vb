' Converts a device record and its per-device data from V511s to V60 objects. DevicetoV60 copies
' the device's identity fields. DataDatatoV60 builds the address book and authentication parts by
' calling the V511s-to-V60 converter class for each collection, and it skips any part whose source
' is Nothing. The two functions share no state and can be called in either order.
Namespace V511stoV60
    Public Class CConvertDevice
        ''' <summary>
        ''' Always returns a new V60 device. Only the six identity fields shown are carried over
        ''' from the source.
        ''' </summary>
        Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            Dim DeviceTo60 As New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            With DeviceTo60
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return DeviceTo60
        End Function
        Public Shared Function DataDatatoV60(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData
            Dim DeviceTo60 As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData
            ' The Address container is created even when the source has none, so the result always
            ' has an Address. Its collections stay as the V60 defaults whenever the matching
            ' source part is missing.
            DeviceTo60.Address = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceTo60.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V511stoV60.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceTo60.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V511stoV60.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceTo60.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V511stoV60.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' When there is no source Authentication, the result's Authentication is left as the
            ' new CDeviceData set it.
            If Not _DeviceData.Authentication Is Nothing Then
                DeviceTo60.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem create the V60 auth setting itself and
                ' return it.
                DeviceTo60.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V511stoV60.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is passed only to the user conversion, and IsMonochrome is passed
                    ' only to the track conversion below.
                    DeviceTo60.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V511stoV60.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DeviceTo60.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V511stoV60.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return DeviceTo60
        End Function
    End Class
End Namespace
