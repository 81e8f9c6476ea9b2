' Converts a V50 device record and its device data into V40 objects. DeviceToV40 copies the
' identifying fields of the device. DataDataToV40 builds new V40 device data and passes the
' address and authentication sections to the converters in the UnityToUnity V50toV40 namespaces,
' skipping any source section or collection that is Nothing. The application option object
' supplies the user-select tracking choice, and it is also passed on to the user collection
' conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V50toV40
Public Class CConvertDevice
#Region "CConvertDevice.vb"
    ''' <summary>
    ''' Always returns a new V40 device; only the six identity fields below are copied from the
    ''' source.
    ''' </summary>
    Public Shared Function DeviceToV40(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
        Dim _RetDevice As New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice

        With _RetDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _RetDevice
    End Function
#End Region

#Region " [DataData]  "
    Public Shared Function DataDataToV40(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
        Dim _RetDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData

        ' Address is always created, even when the source has none, so callers get a non-null
        ' Address. A sub-collection that is Nothing in the source is left as the V40 CAddress
        ' constructor set it.
        _RetDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAddress
        If (Not _DeviceData.Address Is Nothing) Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _RetDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                _RetDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                _RetDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        ' Unlike Address, Authentication stays unset on the result when the source has none.
        If (Not _DeviceData.Authentication Is Nothing) Then
            _RetDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAuthentication

            ' CAuthSetting.ConvertItem uses this flag only to resolve a V50 track type of
            ' "UserSelect". True gives "OnWithUserAuthentication" and False gives "None".
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Nothing is passed as dest, so a fresh V40 auth setting is built. AuthSetting itself
            ' is not null-checked, so it must be present whenever Authentication is.
            _RetDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                _RetDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                _RetDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return _RetDeviceData
    End Function
#End Region

End Class
End Namespace
