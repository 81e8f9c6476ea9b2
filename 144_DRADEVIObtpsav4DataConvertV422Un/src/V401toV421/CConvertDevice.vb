' Converts the device identity and the device's address and authentication data from V401 to V421
' objects. DeviceToV421 copies six identity fields directly. DataDataToV421 builds a new V421
' device data object and fills each section through the per-type converters, skipping any source
' section or collection that is Nothing.
Option Explicit On
Option Infer Off
Option Strict On

Namespace V401toV421
Public Class CConvertDevice


#Region "Medhod Area"

    Public Shared Function DeviceToV421(ByVal _Device As DataObjectV401.CDevice) As DataObjectV421.CDevice
        Dim v421Device As New DataObjectV421.CDevice
        With v421Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return v421Device
    End Function

    Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV401.Device.CDeviceData) As DataObjectV421.Device.CDeviceData
        Dim v421DeviceData As New DataObjectV421.Device.CDeviceData
        '▼機器イメージアドレスデータ
        v421DeviceData.Address = New DataObjectV421.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                ' Each collection is converted only when present; a missing source collection
                ' leaves the new address object's own value in place.
                v421DeviceData.Address.AbbrCollection =
                 DataConvertV422.UnityToUnity.V401toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                v421DeviceData.Address.GroupAbbrCollection =
                 DataConvertV422.UnityToUnity.V401toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                v421DeviceData.Address.ProgramKeyCollection =
                 DataConvertV422.UnityToUnity.V401toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        '▲機器イメージアドレスデータ

        '▼認証情報
        If Not _DeviceData.Authentication Is Nothing Then
            ' The authentication section is created only when the source has one; otherwise the
            ' result keeps whatever the new CDeviceData holds.
            v421DeviceData.Authentication = New DataObjectV421.Device.CAuthentication
            With v421DeviceData.Authentication
                ' Nothing is passed as the destination argument, so the converter starts from no
                ' existing V421 setting.
                .AuthSetting = DataConvertV422.UnityToUnity.V401toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .UserCollection = DataConvertV422.UnityToUnity.V401toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .TrackCollection = DataConvertV422.UnityToUnity.V401toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End With
        End If
        '▲認証情報

        Return v421DeviceData
    End Function

#End Region

End Class
End Namespace
