' Builds the V74 device and device-data objects from their V54 counterparts. DevicetoV74 copies
' the device's identifying fields. DataDatatoV74 assembles the address-book and authentication
' parts by calling the per-item converters in the Address and UserAuth namespaces, and passes on
' the application options and the monochrome flag those converters take.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V54toV74.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V54toV74.UserAuth

Namespace V54toV74
Public Class CConvertDevice

    Public Shared Function DevicetoV74(ByVal _Device As DataObjectV54.CDevice) As DataObjectV74.CDevice

        ' The V74 device starts fresh and receives six identifying values copied straight across;
        ' nothing else is set on it here.
        Dim _V74Device As New DataObjectV74.CDevice

        _V74Device.FWVersion = _Device.FWVersion
        _V74Device.HostAddress = _Device.HostAddress
        _V74Device.MacAddress = _Device.MacAddress
        _V74Device.ModelName = _Device.ModelName
        _V74Device.SysName = _Device.SysName
        _V74Device.SysObjectId = _Device.SysObjectId

        Return _V74Device

    End Function

    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV54.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData
        Dim _DeviceData74 As New DataObjectV74.Device.CDeviceData
        ' The V74 Address object is always created, even when the source has none. Each of its
        ' collections is set only when the matching source collection exists; otherwise it stays
        ' as the new object leaves it.
        _DeviceData74.Address = New DataObjectV74.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _DeviceData74.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _DeviceData74.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _DeviceData74.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        If Not _DeviceData.Authentication Is Nothing Then
            ' Unlike Address, Authentication is created only when the source carries it, so a
            ' source without it yields V74 data whose Authentication is left as the constructor
            ' sets it.
            _DeviceData74.Authentication = New DataObjectV74.Device.CAuthentication
            ' Nothing is passed as the destination, so ConvertItem creates a new setting. The
            ' application's user-select option becomes its IsNeedTrack argument, which decides
            ' what a "UserSelect" track mode turns into.
            _DeviceData74.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                Nothing, _AppOption.BulkFunctionConvertUserSelect)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' Users receive both the application options and the monochrome flag, whereas
                ' tracks below receive only the monochrome flag.
                _DeviceData74.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection,
                                                                                     _AppOption, IsMonochrome)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _DeviceData74.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _DeviceData74

    End Function

End Class
End Namespace
