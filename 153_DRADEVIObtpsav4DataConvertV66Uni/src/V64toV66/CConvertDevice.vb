' Converts device-level data into V66 objects. DevicetoV66 copies six identity fields from a V66
' device into a new instance. DataDatatoV66 builds new V66 device data from V64 device data by
' delegating the address collections and authentication parts to the converters in the Address and
' UserAuth namespaces. Collections missing in the source are skipped rather than created. The app
' option and monochrome flag are passed down to the user, track and auth-setting converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V64toV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V64toV66.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V64toV66

    Public Class CConvertDevice

        ''' <summary>
        ''' Takes a V66 device, not a V64 one, and returns a new object carrying only these six
        ''' fields; every other field keeps the value a new CDevice starts with.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV66.CDevice) As DataObjectV66.CDevice
            Dim newDevice As New DataObjectV66.CDevice
            With newDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return newDevice
        End Function

        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV64.Device.CDeviceData, _
                                                 ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
            ' CDeviceData, CAddress and CAuthentication resolve through the DataObjectV66.Device
            ' import, so the result is V66 data.
            Dim newDeviceData As New CDeviceData


            ' Address is always set, even when the source has none, so callers get a non-null
            ' Address. Any collection not converted below keeps whatever a new CAddress holds.
            newDeviceData.Address = New CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    newDeviceData.Address.AbbrCollection = DataConvertV66.UnityToUnity.V64toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    newDeviceData.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V64toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    newDeviceData.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V64toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Authentication is built only when the source has it; otherwise it is not assigned
            ' here.
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication
                newDeviceData.Authentication = New CAuthentication

                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides
                ' whether a UserSelect track type turns into OnWithUserAuthentication or None.
                ' _AppOption must not be Nothing on this path.
                Dim isUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                With newDeviceData.Authentication
                    ' Nothing is passed as dest, so ConvertItem creates a fresh setting. The
                    ' source AuthSetting is read without a null check.
                    .AuthSetting = DataConvertV66.UnityToUnity.V64toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isUserSelect)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = DataConvertV66.UnityToUnity.V64toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = DataConvertV66.UnityToUnity.V64toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With
            End If

            Return newDeviceData
        End Function
    End Class
End Namespace
