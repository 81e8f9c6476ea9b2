' Builds the V41 device objects from V50 ones. DeviceToV41 copies the identity fields of a device.
' DataDataToV41 builds a new device data object and fills its address book and authentication
' parts through the per-area converter classes. Any sub-collection that is Nothing in the source
' is skipped and left as the new V41 object holds it.
Namespace V50toV41

Public Class CConvertDevice
    ''' <summary>
    ''' Copies only the firmware, network and system identity fields. Every other field of the new
    ''' V41 device keeps its constructed default.
    ''' </summary>
    Public Shared Function DeviceToV41(ByVal _Device As DataObjectV50.CDevice) As DataObjectV41.CDevice
        Dim wDevice As New DataObjectV41.CDevice
        With wDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return wDevice
    End Function

    ''' <summary>
    ''' Always returns a new object. Address is always created, even when the source has no address
    ''' data, but Authentication is created only when the source has one. _AppOption is read only
    ''' inside the authentication branch.
    ''' </summary>
    Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, _
                                         ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.CDeviceData
        Dim wCopyDeviceData As New DataObjectV41.Device.CDeviceData
        With wCopyDeviceData
            ' Created before the null check, so callers always get a non-Nothing Address, possibly
            ' with nothing copied into it.
            .Address = New DataObjectV41.Device.CAddress

            'Address
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If (Not _DeviceData.Authentication Is Nothing) Then
                ' AuthSetting is converted into a new object, because Nothing is passed as dest.
                ' BulkFunctionConvertUserSelect is passed as the IsNeedTrack flag, which decides
                ' whether a UserSelect track type becomes OnWithUserAuthentication or None.
                .Authentication = New DataObjectV41.Device.CAuthentication
                '2009-12-18 Add
                '※デバイス毎の追跡機能の選択仕様の道場に伴いオプションフラグを渡す必要あり
                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _
                                                                                _AppOption.BulkFunctionConvertUserSelect)

                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' The user converter receives the whole _AppOption, while the track converter
                    ' below receives no options.
                    .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

        End With
        Return wCopyDeviceData
    End Function

End Class
End Namespace
