' Builds V74 device objects during the conversion. DevicetoV74 copies six identity fields of a
' device into a new instance, so the result does not share its top-level object with the input.
' DataDatatoV74 maps V64 device data to V74 by handing the address collections and the
' authentication block to the Address and UserAuth converters. It skips any collection whose
' source is Nothing.
Namespace V64toV74
    Public Class CConvertDevice

        Public Shared Function DevicetoV74(ByVal _Device As DataObjectV74.CDevice) As DataObjectV74.CDevice
            Dim objDevice As New DataObjectV74.CDevice()

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV64.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData
            Dim DeviceData As New DataObjectV74.Device.CDeviceData

            ' The V74 Address container is always created, so the result has one even when the
            ' source has none; each collection inside it is converted only if it is present.
            DeviceData.Address = New DataObjectV74.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has it, and otherwise
            ' it is left as the constructor set it.
            If _DeviceData.Authentication IsNot Nothing Then
                DeviceData.Authentication = New DataObjectV74.Device.CAuthentication

                ' This application option becomes the IsNeedTrack argument of the auth setting
                ' converter, which decides how a UserSelect track type is mapped.
                Dim isConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as the target makes the converter create a new V74 auth setting,
                ' which is then stored here.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isConvertUserSelect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users and tracks both receive the monochrome flag; users also receive the
                    ' full application options.
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return DeviceData
        End Function

    End Class
End Namespace
