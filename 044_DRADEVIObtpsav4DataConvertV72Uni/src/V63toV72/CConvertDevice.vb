' Builds V72 device objects from their inputs: DevicetoV72 copies six identity fields into a new
' device, and DataDatatoV72 assembles device data by handing address-book and authentication parts
' to the converters in the Address and UserAuth namespaces. Source collections that are Nothing
' are skipped and leave the matching V72 collection unset.
Namespace V63toV72
Public Class CConvertDevice

    ''' <summary>
    ''' Returns a new object rather than the argument, so later changes to the result do not alter
    ''' _Device.
    ''' </summary>
    Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DataObjectV72.CDevice
        Dim DeviceV72 As New DataObjectV72.CDevice
        DeviceV72.FWVersion = _Device.FWVersion
        DeviceV72.HostAddress = _Device.HostAddress
        DeviceV72.MacAddress = _Device.MacAddress
        DeviceV72.ModelName = _Device.ModelName
        DeviceV72.SysName = _Device.SysName
        DeviceV72.SysObjectId = _Device.SysObjectId
        Return DeviceV72
    End Function

    Public Shared Function DataDatatoV72(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
        Dim DeviceDataV72 As New DataObjectV72.Device.CDeviceData
        ' Address is always created, even when the source has none, so the result always carries
        ' an address object; its three collections are set only when the matching source
        ' collection exists.
        DeviceDataV72.Address = New DataObjectV72.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceDataV72.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceDataV72.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceDataV72.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        If _DeviceData.Authentication IsNot Nothing Then
            DeviceDataV72.Authentication = New DataObjectV72.Device.CAuthentication

            ' This bulk user-select option becomes IsNeedTrack in CAuthSetting.ConvertItem, where
            ' it decides how a V63 UserSelect track type is resolved.
            Dim isBulkUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect


            ' AuthSetting is converted without a null check once Authentication exists, and
            ' passing Nothing makes ConvertItem create the V72 object.
            DeviceDataV72.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isBulkUserSelect)


            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DeviceDataV72.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceDataV72.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return DeviceDataV72
    End Function

End Class
End Namespace
