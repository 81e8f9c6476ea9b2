' Builds V421 device objects from V345 ones. DeviceToV421 copies the six identity fields of a
' device. DataDataToV421 assembles the device data by handing the address collections to the
' Address converters and the authentication part to the UserAuth converters, checking most source
' pieces for Nothing first.
Namespace V345toV421
    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a new object on every call, carrying over only firmware version, host and MAC
        ''' address, model, system name and object id.
        ''' </summary>
        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV345.CDevice) As DataObjectV421.CDevice
            Dim _DeviceCreate As New DataObjectV421.CDevice

            With _DeviceCreate
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _DeviceCreate
        End Function

        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV345.Device.CDeviceData) As DataObjectV421.Device.CDeviceData
            Dim _DeviceDataCreate As New DataObjectV421.Device.CDeviceData

            With _DeviceDataCreate

                'Address
                .Address = New DataObjectV421.Device.CAddress
                ' The V421 address object is created even when the source has none, so the result
                ' always carries an Address; each collection is set only when its source
                ' counterpart exists.
                If Not _DeviceData.Address Is Nothing Then
                    'Abbr
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    'GroupAbbr
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    'ProgramKey
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                'Authentication
                If Not _DeviceData.Authentication Is Nothing Then
                    ' Authentication is created only when the source has it; otherwise the result
                    ' keeps whatever the CDeviceData constructor set. AuthSetting is converted
                    ' without a null check, so a source Authentication must carry one. Passing
                    ' Nothing as dest makes ConvertItem create a new V421 object.
                    .Authentication = New DataObjectV421.Device.CAuthentication
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
            End With
            Return _DeviceDataCreate
        End Function

    End Class


End Namespace
