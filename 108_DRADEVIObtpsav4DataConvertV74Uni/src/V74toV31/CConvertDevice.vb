' Turns a V74 device and its data into V31 objects and hands each section to the Address and
' UserAuth converters. DeviceToV31 copies identity fields only. DataDataToV31 walks the address
' and authentication sections and converts only the parts the source actually holds. It also
' passes the application options through, so the authentication conversion can decide how
' user-select tracking is mapped.
Namespace V74toV31
Public Class CConvertDevice
    ''' <summary>
    ''' Convert Device from V74 to V31
    ''' </summary>
    Public Shared Function DeviceToV31(ByVal _Device As DataObjectV74.CDevice) As V3.DataObjectV31.CDevice

        ' Only the six identity fields below are carried over; every other property of the new V31
        ' device keeps its default.
        Dim v31Ret As New V3.DataObjectV31.CDevice
        v31Ret.FWVersion = _Device.FWVersion
        v31Ret.HostAddress = _Device.HostAddress
        v31Ret.MacAddress = _Device.MacAddress
        v31Ret.ModelName = _Device.ModelName
        v31Ret.SysName = _Device.SysName
        v31Ret.SysObjectId = _Device.SysObjectId
        Return v31Ret

    End Function
    ''' <summary>
    ''' Convert DeviceData from V74 to V31
    ''' </summary>
    Public Shared Function DataDataToV31(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V3.DataObjectV31.Device.CDeviceData
        Dim objV31 As New V3.DataObjectV31.Device.CDeviceData
        ' The V31 Address is always created, so it is non-null even when the source has no address
        ' section. Each of its collections keeps its default when the matching source collection
        ' is Nothing.
        objV31.Address = New V3.DataObjectV31.Device.CAddress

        'Convert Address
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objV31.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objV31.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objV31.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Convert Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source has one. Inside this block
            ' AuthSetting is converted without a check, so the source AuthSetting and _AppOption
            ' must be non-null here.
            objV31.Authentication = New V3.DataObjectV31.Device.CAuthentication
            ' The bulk-conversion choice decides, inside CAuthSetting.ConvertItem, whether a
            ' "UserSelect" track type becomes "OnWithUserAuthentication" or "None".
            Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            'Convert Server
            objV31.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)
            'Convert User
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                objV31.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            'Convert Track
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objV31.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return objV31
    End Function

End Class
End Namespace
