' Entry points that turn a V66 device and its device data into the V62 shapes. DevicetoV62 copies
' the device's identity fields. DataDatatoV62 rebuilds the address-book and authentication
' sections by handing each present V66 collection to its converter in the Address and UserAuth
' namespaces. Along the way it passes the application options and the monochrome flag to the
' converters that take them.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV62.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV62.UserAuth

Namespace V66toV62

Public Class CConvertDevice

    Public Shared Function DevicetoV62(ByVal _Device As DataObjectV66.CDevice) As DataObjectV62.CDevice
        ' Only these six identity values are set; other members keep what a new V62 device holds.
        Dim returnData As New DataObjectV62.CDevice

        returnData.FWVersion = _Device.FWVersion
        returnData.HostAddress = _Device.HostAddress ' ホストアドレス
        returnData.MacAddress = _Device.MacAddress ' Mac アドレス
        returnData.ModelName = _Device.ModelName ' 機種名
        returnData.SysName = _Device.SysName ' sysName
        returnData.SysObjectId = _Device.SysObjectId ' ObjectId
        Return returnData
    End Function
    Public Shared Function DataDatatoV62(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV62.Device.CDeviceData
        Dim rDeviceData As New DataObjectV62.Device.CDeviceData

        'Address
        rDeviceData.Address = New DataObjectV62.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            'AddressBook
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                rDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'Group
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                rDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'Program
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                rDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            rDeviceData.Authentication = New DataObjectV62.Device.CAuthentication
            'AuthSetting
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect ' 58891: Color/Function: Keep original setting when bulk setting
            ' AuthSetting is read without a null check, so it must be present whenever
            ' Authentication is. Passing Nothing as dest makes ConvertItem create a new V62
            ' setting.
            rDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            'User
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                rDeviceData.Authentication.UserCollection = DataConvertV66.UnityToUnity.V66toV62.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            'Track
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' Of these converters, only the track conversion receives IsMonochrome.
                rDeviceData.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V66toV62.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return rDeviceData
    End Function
End Class
End Namespace
