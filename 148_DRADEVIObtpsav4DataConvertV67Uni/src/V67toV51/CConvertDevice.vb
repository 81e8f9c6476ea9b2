' Builds V51 device objects from V67 ones. DeviceToV51 copies the device identity fields one to
' one. DataDataToV51 hands the address book to the Address converters and the authentication part
' to the UserAuth converters. The app option and the monochrome flag are passed through to those
' converters, where they decide how user-select tracking and color function limits are mapped.
Namespace V67toV51
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity fields into a new V51 device; _Device must not be Nothing, as
        ''' its members are read without a check.
        ''' </summary>
        Public Shared Function DeviceToV51(ByVal _Device As v4.DataObjectV67.CDevice) As v4.DataObjectV51.CDevice
            Dim TargetDevice As New v4.DataObjectV51.CDevice

            TargetDevice.FWVersion = _Device.FWVersion
            TargetDevice.HostAddress = _Device.HostAddress
            TargetDevice.MacAddress = _Device.MacAddress
            TargetDevice.ModelName = _Device.ModelName
            TargetDevice.SysName = _Device.SysName
            TargetDevice.SysObjectId = _Device.SysObjectId
            Return TargetDevice
        End Function
        Public Shared Function DataDataToV51(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV51.Device.CDeviceData
            ' The result always carries a new address object, even when the V67 address is
            ' Nothing; each sub-collection is converted only when its source is present, so a
            ' missing one keeps whatever the new V51 object starts with.
            Dim TargetData As New DataObjectV51.Device.CDeviceData

            '◆ Address
            TargetData.Address = New DataObjectV51.Device.CAddress
            ''Update 2016-06-27 For bug 17091
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    TargetData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    TargetData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    TargetData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            '◆ Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise the V51 field
                ' stays at its default. AuthSetting is converted without a null check, so a
                ' present Authentication needs a non-Nothing AuthSetting, and the user-select
                ' option read here becomes the IsNeedTrack argument that resolves a "UserSelect"
                ' track type.
                TargetData.Authentication = New DataObjectV51.Device.CAuthentication
                ''Update Added 20180709 for PCCS 1158 BEGIN
                Dim bFlag As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ''Update Added 20180709 for VGPF 2401 modified END

                TargetData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bFlag)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    TargetData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    TargetData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return TargetData
        End Function
    End Class
End Namespace
