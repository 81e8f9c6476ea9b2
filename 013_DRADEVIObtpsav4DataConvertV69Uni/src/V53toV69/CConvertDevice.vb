' Maps a V53 device and its device data to new V69 objects. DevicetoV69 copies the identifying
' fields of the device. DataDatatoV69 converts the address book and the authentication data by
' handing each part to its own converter class. Neither method changes its inputs; both build and
' return fresh V69 objects.
Namespace V53toV69
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are copied. Every other member of the new V69 device
        ''' keeps whatever value its constructor gives it.
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice

            Dim DeviceV1 As New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice

            With DeviceV1
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return DeviceV1

        End Function

        Public Shared Function DataDatatoV69(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData

            Dim DeviceDataV1 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData

            ' An Address object is always created, even when the source has none, so callers never
            ' receive a missing Address. Any sub-collection that is missing in the source is left
            ' as the new CAddress sets it.
            DeviceDataV1.Address = New DataObjectV69.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceDataV1.Address.AbbrCollection = DataConvertV69.UnityToUnity.V53toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceDataV1.Address.GroupAbbrCollection = DataConvertV69.UnityToUnity.V53toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceDataV1.Address.ProgramKeyCollection = DataConvertV69.UnityToUnity.V53toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Authentication is created only when the source has it; otherwise it is not assigned
            ' here.
            If Not _DeviceData.Authentication Is Nothing Then

                DeviceDataV1.Authentication = New DataObjectV69.Device.CAuthentication

                ' CAuthSetting.ConvertItem receives the user-select option as IsNeedTrack, not
                ' IsMonochrome. That option decides whether a "UserSelect" track type becomes
                ' "OnWithUserAuthentication" or "None".
                Dim IsMonochrome_PresetOn As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting is read without a null check. Nothing is passed as dest, so the
                ' converter creates a new object and returns it.
                DeviceDataV1.Authentication.AuthSetting = DataConvertV69.UnityToUnity.V53toV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsMonochrome_PresetOn)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    DeviceDataV1.Authentication.UserCollection = DataConvertV69.UnityToUnity.V53toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DeviceDataV1.Authentication.TrackCollection = DataConvertV69.UnityToUnity.V53toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return DeviceDataV1

        End Function

    End Class
End Namespace
