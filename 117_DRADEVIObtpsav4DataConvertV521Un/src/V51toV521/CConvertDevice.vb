' Converts a V51 device record and its device data into V521 objects. DevicetoV521 copies the
' device identity fields. DataDatatoV521 builds the address and authentication sections and hands
' each sub-collection to the matching converter in the Address and UserAuth namespaces. It passes
' the app option and monochrome flag on only to the user and track conversions.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V51toV521
Public Class CConvertDevice

    Public Shared Function DevicetoV521(ByVal _Device As DataObjectV51.CDevice) As DataObjectV521.CDevice

        Dim oReturnValue As New DataObjectV521.CDevice
        With oReturnValue
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return oReturnValue

    End Function

    ''' <summary>
    ''' Address is always created, so a source without Address still produces an empty V521 address,
    ''' and each address collection is converted only when it is present in the source.
    ''' </summary>
    Public Shared Function DataDatatoV521(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData

        Dim ret As New DataObjectV521.Device.CDeviceData
        With ret
            'Address
            .Address = New DataObjectV521.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is built only when the source has one; otherwise ret keeps
                ' whatever the new CDeviceData holds for it.
                .Authentication = New DataObjectV521.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem create and return a new V521 auth
                ' setting.
                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End With

        Return ret

    End Function

End Class
End Namespace
