' Builds V72 device objects from V51 ones. DevicetoV72 copies the device's identity fields.
' DataDatatoV72 rebuilds the address book and authentication data by handing each collection to
' the matching V51toV72 converter, passing the app option and monochrome flag on to the user and
' track converters.
Imports DRADEVIO.BT.PSA.v4

Namespace V51toV72
    Public Class CConvertDevice

#Region "Public Shared Methods"

        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV51.CDevice) As DataObjectV72.CDevice

            ' A new V72 device is returned on every call; only these six fields are copied, each
            ' by direct assignment.
            Return New DataObjectV72.CDevice() With { _
                     .FWVersion = _Device.FWVersion, _
                     .HostAddress = _Device.HostAddress, _
                     .MacAddress = _Device.MacAddress, _
                     .ModelName = _Device.ModelName, _
                     .SysName = _Device.SysName, _
                     .SysObjectId = _Device.SysObjectId}

        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As DRADEVIO.BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData

            Dim DeviceData As New DataObjectV72.Device.CDeviceData

            ' Address
            DeviceData.Address = New DataObjectV72.Device.CAddress()
            ' The V72 Address object is created even when the source has none, so the result
            ' always carries an Address. Each of its three collections is converted only when the
            ' source collection is not Nothing; otherwise it keeps whatever the new CAddress
            ' starts with.
            If Not (_DeviceData.Address Is Nothing) Then
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    DeviceData.Address.AbbrCollection = DataConvertV72.UnityToUnity.V51toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    DeviceData.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V51toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    DeviceData.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V51toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication
            If Not (_DeviceData.Authentication Is Nothing) Then
                ' Authentication is built only when the source has it. AuthSetting is then
                ' converted with no Nothing check, and passing Nothing as dest makes
                ' CAuthSetting.ConvertItem allocate a fresh setting.
                DeviceData.Authentication = New DataObjectV72.Device.CAuthentication()
                DeviceData.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V51toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' Users receive both the app option and the monochrome flag, while tracks
                    ' below receive only the flag.
                    DeviceData.Authentication.UserCollection = DataConvertV72.UnityToUnity.V51toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                    DeviceData.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V51toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return DeviceData

        End Function

#End Region

    End Class
End Namespace
