' Maps V51 device objects to V613 ones. DevicetoV613 copies the identifying fields, and
' DataDatatoV613 rebuilds the device data by handing each address and authentication collection to
' its matching converter in the Address and UserAuth namespaces. Those converters do the per-item
' work, while this class only decides which parts are present in the result.
Namespace V51toV613
Public Class CConvertDevice

    ''' <summary>
    ''' Copies six identity values into a new V613 device; _Device must not be Nothing.
    ''' </summary>
    Public Shared Function DevicetoV613(ByVal _Device As DataObjectV51.CDevice) As DataObjectV613.CDevice
        Return New DataObjectV613.CDevice With { _
            .FWVersion = _Device.FWVersion, _
            .HostAddress = _Device.HostAddress, _
            .MacAddress = _Device.MacAddress, _
            .ModelName = _Device.ModelName, _
            .SysName = _Device.SysName, _
            .SysObjectId = _Device.SysObjectId}
    End Function


    Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData
        ' The result always gets an Address object, even when the source has none, so
        ' Device.Address is never Nothing on return. Each address collection stays unassigned when
        ' its source collection is Nothing.
        Dim Device As New DataObjectV613.Device.CDeviceData
        Device.Address = New DataObjectV613.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                Device.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                Device.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                Device.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has it. AuthSetting is converted with a
        ' Nothing destination so that a new one is built, and the source AuthSetting must exist.
        ' The app option and monochrome flag reach the user conversion, and the flag alone also
        ' reaches the track conversion.
        If _DeviceData.Authentication IsNot Nothing Then
            Device.Authentication = New DataObjectV613.Device.CAuthentication
            With Device.Authentication
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        Return Device
    End Function
End Class
End Namespace
