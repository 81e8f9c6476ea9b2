' Turns a V74 device and its data into V53 objects. DeviceToV53 copies the identifying fields of
' the device. DataDataToV53 builds the address and authentication sections. It hands each
' collection to the converter for its type, and passes along the app options and the monochrome
' flag that those converters need.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Imports c_Address = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV53.Address
Namespace V74toV53
Public Class CConvertDevice
    ''' <summary>
    ''' Always returns a new object, and only firmware version, host address, MAC address, model
    ''' name, system name and system object id are carried over.
    ''' </summary>
    Public Shared Function DeviceToV53(ByVal _Device As DataObjectV74.CDevice _
                                                           ) As DataObjectV53.CDevice
        Dim V53Device As DataObjectV53.CDevice
        V53Device = New DataObjectV53.CDevice
        V53Device.FWVersion = _Device.FWVersion
        V53Device.HostAddress = _Device.HostAddress
        V53Device.MacAddress = _Device.MacAddress
        V53Device.ModelName = _Device.ModelName
        V53Device.SysName = _Device.SysName
        V53Device.SysObjectId = _Device.SysObjectId

        Return V53Device
    End Function

    Public Shared Function DataDataToV53(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
                                         ByVal _AppOption As CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
        ' The address section is always created, even when the source has none, so the result
        ' holds an address object rather than Nothing. Each collection inside it is converted only
        ' when the source collection is present.
        Dim _DeviceDataV53 As New DataObjectV53.Device.CDeviceData
        ' Addresses
        _DeviceDataV53.Address = New DataObjectV53.Device.CAddress
        If _DeviceData.Address Is Nothing = False Then
            If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                _DeviceDataV53.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                _DeviceDataV53.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                _DeviceDataV53.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication, unlike addresses, is created only when the source has it, so a V74
        ' device without authentication leaves the V53 field as its constructor set it. _AppOption
        ' is read on this path, so it must not be Nothing here.
        If _DeviceData.Authentication Is Nothing = False Then
            _DeviceDataV53.Authentication = New DataObjectV53.Device.CAuthentication
            ' This option decides how a "UserSelect" track type is resolved in
            ' CAuthSetting.ConvertItem: True yields "OnWithUserAuthentication" and False yields
            ' "None".
            Dim batchflg As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Nothing is passed as dest, so ConvertItem builds and returns a new V53 auth setting.
            _DeviceDataV53.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, batchflg)
            If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                _DeviceDataV53.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                ' IsMonochrome is used only here, by the track conversion.
                _DeviceDataV53.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                                                                 _AppOption, IsMonochrome)
            End If
        End If


        Return _DeviceDataV53
    End Function

End Class
End Namespace
