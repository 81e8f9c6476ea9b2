' Converts the top-level V64 device records to V41. DeviceToV41 copies the device identity fields
' into a new object. DataDataToV41 builds a new V41 device-data object and hands each address and
' authentication part to the matching converter in the Address and UserAuth namespaces. It passes
' the application options on where the conversion depends on them.
Namespace V64toV41
    Public Class CConvertDevice
        Public Shared Function DeviceToV41(ByVal _Device As DataObjectV64.CDevice) As DataObjectV41.CDevice
            Dim ret As DataObjectV41.CDevice = New DataObjectV41.CDevice
            With ret
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return ret
        End Function

        Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV64.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.CDeviceData
            Dim ret As DataObjectV41.Device.CDeviceData = New DataObjectV41.Device.CDeviceData
            ' The address container is created even when the source has no address data, so the
            ' result always has a non-Nothing Address. Each collection inside it is set only when
            ' its source collection exists; otherwise it keeps the V41 constructor's value.
            ret.Address = New DataObjectV41.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' When the source has no authentication data, ret.Authentication keeps whatever the
            ' V41 constructor gave it.
            If Not _DeviceData.Authentication Is Nothing Then
                ret.Authentication = New DataObjectV41.Device.CAuthentication
                ' This option decides how a V64 track type of UserSelect is mapped: True turns it
                ' into OnWithUserAuthentication and False into None (see
                ' CAuthSetting.ConvertItem).
                Dim isShowTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as the destination makes ConvertItem create a fresh V41 setting
                ' object.
                ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isShowTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return ret
        End Function
    End Class
End Namespace
