' Builds v5211 device objects from their older counterparts. Devicetov5211 copies the identity
' fields of a device. DataDatatov5211 assembles the address book and authentication data by
' handing each collection to its own converter. It passes the app option only to the user
' conversion and the monochrome flag only to the track conversion. Both methods return newly
' created objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Namespace V511stov5211
Public Class CConvertDevice
    Public Shared Function Devicetov5211(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV5211.CDevice
        ' Only these six fields carry over; any other property of the new device keeps the value
        ' it has after construction.
        Dim _NewDevice As New DataObjectV5211.CDevice
        With _NewDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _NewDevice
    End Function

    Public Shared Function DataDatatov5211(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CDeviceData
        Dim _deviceDataNew As New CDeviceData
        'set adress
        _deviceDataNew.Address = New DataObjectV5211.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            'convert AbbrCollection
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _deviceDataNew.Address.AbbrCollection = DataConvertv5211.UnityToUnity.V511stov5211.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'convert GroupAbbrCollection
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _deviceDataNew.Address.GroupAbbrCollection = DataConvertv5211.UnityToUnity.V511stov5211.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'convert ProgramKeyCollection
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _deviceDataNew.Address.ProgramKeyCollection = DataConvertv5211.UnityToUnity.V511stov5211.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        'set Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            _deviceDataNew.Authentication = New DataObjectV5211.Device.CAuthentication
            'SET AuthSetting
            _deviceDataNew.Authentication.AuthSetting = DataConvertv5211.UnityToUnity.V511stov5211.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            'convert UserCollection
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _deviceDataNew.Authentication.UserCollection = DataConvertv5211.UnityToUnity.V511stov5211.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            'convert TrackCollection
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _deviceDataNew.Authentication.TrackCollection = DataConvertv5211.UnityToUnity.V511stov5211.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return _deviceDataNew
    End Function
End Class
End Namespace
