' Converts a v5211 device and its device data into v52 objects. DeviceToV52 copies only the
' identification fields. DataDataToV52 builds a fresh data object and hands each address
' collection and the authentication part to the converters in the Address and UserAuth namespaces.
' It passes along the app option and monochrome flag that steer the track-type and print
' conversions. Source parts that are Nothing are skipped, so the matching destination parts keep
' their constructor defaults.
Namespace v5211toV52
Public Class CConvertDevice

    Public Shared Function DeviceToV52( _
        ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
        Dim destDevice As New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
        With destDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return destDevice
    End Function


    Public Shared Function DataDataToV52(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, _
                                          ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData
        Dim destDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData
        ' Address is always created, even when the source Address is Nothing, so callers can rely
        ' on the result having one. Its collections are replaced only when the source has them.
        destDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                destDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                destDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                destDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        ' Authentication is created only when the source has one. Otherwise it stays whatever a
        ' new CDeviceData holds.
        If Not _DeviceData.Authentication Is Nothing Then
            destDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication
            ' This flag decides how ConvertItem rewrites a "UserSelect" track type. True gives
            ' "OnWithUserAuthentication" and False gives "None". _AppOption is dereferenced here,
            ' so it must not be Nothing whenever authentication exists.
            Dim bNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            With destDeviceData.Authentication
                ' Passing Nothing as dest makes ConvertItem create a new setting. AuthSetting is
                ' not null-checked like the collections are, so ConvertItem reads its parts
                ' directly.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome is passed only to the track conversion; users and settings do
                    ' not receive it.
                    .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End With
        End If
        Return destDeviceData
    End Function
End Class
End Namespace
