' Converts device-level data into V74 objects. DevicetoV74 copies a device's identity fields into
' a fresh CDevice. DataDatatoV74 builds a new V74 CDeviceData from a V71 one, handing each address
' and authentication part to the converters in the Address and UserAuth namespaces. Source parts
' that are Nothing are skipped rather than converted, and the app option and monochrome flag are
' passed through to the user and track converters.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Namespace V71toV74
Public Class CConvertDevice

    ''' <summary>
    ''' DeviceConvert V71ToV74
    ''' </summary>
    Public Shared Function DevicetoV74(ByVal _Device As DataObjectV74.CDevice) As DataObjectV74.CDevice
        ' Only the six identity fields below are copied; every other property of the new device
        ' keeps whatever the constructor sets.
        Dim dt As New DataObjectV74.CDevice
        dt.FWVersion = _Device.FWVersion
        dt.HostAddress = _Device.HostAddress
        dt.MacAddress = _Device.MacAddress
        dt.ModelName = _Device.ModelName
        dt.SysName = _Device.SysName
        dt.SysObjectId = _Device.SysObjectId

        Return dt
    End Function

    ''' <summary>
    '''  DeviceDataConvert V71ToV74
    ''' </summary>
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV71.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData
        Dim dt As New DataObjectV74.Device.CDeviceData
        ' Address is always created, even when the source has none, so the result carries a
        ' non-null Address whose collections stay at their defaults unless set below.
        dt.Address = New DataObjectV74.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                dt.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                dt.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                dt.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is only created when the source has one; otherwise dt.Authentication
            ' is left as the constructor sets it.
            dt.Authentication = New DataObjectV74.Device.CAuthentication
            ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides how a
            ' UserSelect track type is resolved: True gives OnWithUserAuthentication and False
            ' gives None.
            Dim ChkIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Nothing is passed as dest, so ConvertItem creates the object and its return value is
            ' what gets stored. AuthSetting is not null-checked here, unlike the two collections
            ' below.
            dt.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, ChkIsNeedTrack)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                dt.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                dt.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return dt
    End Function

End Class
End Namespace
