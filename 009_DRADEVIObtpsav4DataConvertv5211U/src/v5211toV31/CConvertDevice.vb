' Turns a V5211 device and its data into V31 objects. DeviceToV31 copies the device's identity
' fields into a new object. DataDataToV31 builds new V31 device data from the address book and
' authentication parts. It hands each collection to the per-type converters in the Address and
' UserAuth namespaces and passes the application options on where user conversion depends on them.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV31.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV31
Public Class CConvertDevice
    ''' <summary>
    ''' Only these six identity fields are carried over; nothing else on the source device is read.
    ''' </summary>
    Public Shared Function DeviceToV31(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV31.CDevice
        Dim _CDevice As New DataObjectV31.CDevice
        _CDevice.FWVersion = _Device.FWVersion
        _CDevice.HostAddress = _Device.HostAddress
        _CDevice.MacAddress = _Device.MacAddress
        _CDevice.ModelName = _Device.ModelName
        _CDevice.SysName = _Device.SysName
        _CDevice.SysObjectId = _Device.SysObjectId
        Return _CDevice
    End Function

    ''' <summary>
    ''' Authentication, User, Address
    ''' </summary>
    Public Shared Function DataDataToV31(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV31.Device.CDeviceData
        Dim _DeviceData_V31 As New DataObjectV31.Device.CDeviceData
        Dim IsUserSelect As Boolean = False

        'Address
        _DeviceData_V31.Address = New DataObjectV31.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceData_V31.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceData_V31.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceData_V31.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        'Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            _DeviceData_V31.Authentication = New DataObjectV31.Device.CAuthentication
            ' This option decides how a "UserSelect" track type is resolved: True maps it to
            ' OnWithUserAuthentication and False maps it to None.
            IsUserSelect = _AppOption.BulkFunctionConvertUserSelect
            ' Nothing is passed as the target, so ConvertItem creates a fresh V31 setting.
            _DeviceData_V31.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsUserSelect)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _DeviceData_V31.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DeviceData_V31.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return _DeviceData_V31
    End Function

End Class
End Namespace
