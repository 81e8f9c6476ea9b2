' Builds V34 device objects from V74 ones. DeviceToV34 copies the device identity, and
' DataDataToV34 converts the address book and authentication data by handing each sub-collection
' to the converters in the Address and UserAuth namespaces.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V74toV34
    Public Class CConvertDevice

        ''' <summary>
        ''' Only firmware version, host and MAC address, model, system name and system object ID are
        ''' carried over; every other member of the new V34 device keeps its default.
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As V74.CDevice) As V34.CDevice
            Dim destDevice As New V34.CDevice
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

        Public Shared Function DataDataToV34(ByVal _DeviceData As V74.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption) As V34.Device.CDeviceData
            Dim destDevice As New V34.Device.CDeviceData
            ' Address is created before any check, so the result always has one even when the
            ' source has no address data; each collection is converted only when the source one is
            ' present.
            destDevice.Address = New V34.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    destDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    destDevice.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    destDevice.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is built only when the source has it, and _AppOption is read only
            ' inside this branch.
            If _DeviceData.Authentication IsNot Nothing Then
                destDevice.Authentication = New V34.Device.CAuthentication
                ' This option decides how CAuthSetting.ConvertItem resolves a source track type of
                ' UserSelect, and passing Nothing as the destination makes it create a new
                ' setting.
                Dim IsTrackConvert = _AppOption.BulkFunctionConvertUserSelect
                With destDevice.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                                                                     Nothing, IsTrackConvert)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End With
            End If
            Return destDevice
        End Function
    End Class
End Namespace
