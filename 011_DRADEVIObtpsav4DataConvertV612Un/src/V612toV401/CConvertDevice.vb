' Converts the device part of a V612 data set to V401. DeviceToV401 copies the device identity
' fields. DataDataToV401 rebuilds the address book and authentication data by handing each
' collection to its own converter in the Address and UserAuth namespaces. The application option
' decides how the authentication setting treats the user-select track type, and it is also passed
' on to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V612toV401

Public Class CConvertDevice

    ''' <summary>
    ''' Device部分的V612数据转换为V401
    ''' </summary>
    Public Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice) As CDevice
        ' Copies six identity fields into a new object; other V401 device properties keep whatever
        ' the new object holds.
        Dim NewDevice As New CDevice

        NewDevice.FWVersion = _Device.FWVersion
        NewDevice.HostAddress = _Device.HostAddress
        NewDevice.MacAddress = _Device.MacAddress
        NewDevice.ModelName = _Device.ModelName
        NewDevice.SysName = _Device.SysName
        NewDevice.SysObjectId = _Device.SysObjectId

        Return NewDevice

    End Function


    ''' <summary>
    ''' DeviceData部分的V612转换为V401
    ''' </summary>
    Public Shared Function DataDataToV401(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CDeviceData
        Dim NewDeviceData As New CDeviceData

        '1.设置Address   
        NewDeviceData.Address = New CAddress
        'Address Abbr 
        '注意这里的循环判断xxxCollection!=nothing写死为3个，如有增加需要增加对应的判断
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '2.设置Authentication 
        '注意：存在Authentication==Nothing的情况，存在V2.0版本中不存在CUserAuth节点的情况................

        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is built only when the source has one; otherwise the result keeps the
            ' new CDeviceData's own value for it. AuthSetting is read without a check, so it must
            ' exist whenever Authentication does.
            NewDeviceData.Authentication = New CAuthentication

            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Nothing as dest makes CAuthSetting.ConvertItem create a new object. IsNeedTrack
            ' decides whether a UserSelect track type becomes OnWithUserAuthentication or None.
            NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            '注意这里的循环判断xxxCollection!=nothing写死为2个，如有增加需要增加对应的判断
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return NewDeviceData
    End Function

End Class
End Namespace
