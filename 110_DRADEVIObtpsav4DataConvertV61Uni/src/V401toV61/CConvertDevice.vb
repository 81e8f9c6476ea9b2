' Entry points that turn V401 device objects into V61 ones. DevicetoV61 copies the device identity
' fields directly. DataDatatoV61 builds the V61 device data by handing the address book and
' authentication sections to the per-type converters under UnityToUnity.V401toV61, and it skips
' each source collection that is Nothing.
Namespace V401toV61
    Public Class CConvertDevice
        ''' <summary>
        ''' Creates a new V61 device and copies six identity fields; nothing else is set on it here.
        ''' </summary>
        Public Shared Function DevicetoV61(ByVal _Device As DataObjectV401.CDevice) As DataObjectV61.CDevice
            Dim CDeviceV61 As New DataObjectV61.CDevice
            With CDeviceV61
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With
            Return CDeviceV61
        End Function

        ''' <summary>
        ''' _AppOption is passed on only to the user collection conversion.
        ''' </summary>
        Public Shared Function DataDatatoV61(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV61.Device.CDeviceData
            Dim CDeviceV61 As New DataObjectV61.Device.CDeviceData()
            '＜アドレス帳＞
            CDeviceV61.Address = New DataObjectV61.Device.CAddress
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    'V61
                    CDeviceV61.Address.AbbrCollection = UnityToUnity.V401toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    'V61
                    CDeviceV61.Address.GroupAbbrCollection = UnityToUnity.V401toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    'V61
                    CDeviceV61.Address.ProgramKeyCollection = UnityToUnity.V401toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '＜認証管理＞
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication exists on the V61 side only when the source has
                ' one. AuthSetting is converted with Nothing as dest, so ConvertItem builds a new
                ' setting object here.
                CDeviceV61.Authentication = New DataObjectV61.Device.CAuthentication()
                'V61

                CDeviceV61.Authentication.AuthSetting = UnityToUnity.V401toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    CDeviceV61.Authentication.UserCollection = UnityToUnity.V401toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    CDeviceV61.Authentication.TrackCollection = UnityToUnity.V401toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return CDeviceV61
        End Function

    End Class
End Namespace
