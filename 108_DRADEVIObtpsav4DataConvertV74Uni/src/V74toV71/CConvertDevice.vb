' Entry points that turn a V74 device and its data into V71 objects. DevicetoV71 copies the device
' identity fields. DataDatatoV71 builds the address and authentication sections by handing each
' non-null V74 collection or setting to its section converter. It passes the application options
' and the monochrome flag to the converters that take them.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV71

Namespace V74toV71
    Public Class CConvertDevice
        Public Shared Function DevicetoV71(ByVal _Device As DataObjectV74.CDevice) As DataObjectV71.CDevice
            ' A new V71 device is always built, and only these six identity properties are carried
            ' over.
            Dim result As New DataObjectV71.CDevice
            result.FWVersion = _Device.FWVersion
            result.HostAddress = _Device.HostAddress
            result.MacAddress = _Device.MacAddress
            result.ModelName = _Device.ModelName
            result.SysName = _Device.SysName
            result.SysObjectId = _Device.SysObjectId
            Return result
        End Function

        Public Shared Function DataDatatoV71(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.CDeviceData

            Dim result As New DataObjectV71.Device.CDeviceData

            ' Address is created unconditionally, so the result always has an Address even when
            ' the source has none. Each of its collections is converted only when present in the
            ' source.
            result.Address = New DataObjectV71.Device.CAddress
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    result.Address.AbbrCollection = _
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    result.Address.GroupAbbrCollection = _
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    result.Address.ProgramKeyCollection = _
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one; otherwise the result keeps
            ' whatever the new CDeviceData holds for it.
            If (Not _DeviceData.Authentication Is Nothing) Then
                result.Authentication = New DataObjectV71.Device.CAuthentication
                ' This option decides how a UserSelect track type is mapped in
                ' CAuthSetting.ConvertItem: True gives OnWithUserAuthentication, False gives None.
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest, so the converter builds a fresh setting. The source
                ' AuthSetting must be present, because the converter reads its sub-objects
                ' directly.
                result.Authentication.AuthSetting = _
                UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)
                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    result.Authentication.UserCollection = _
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    result.Authentication.TrackCollection = _
                        UserAuth.CTrack.CreateCollection( _
                            _DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return result
        End Function

    End Class
End Namespace
