' Converts V41 device identity and device data into new V50 objects. DeviceToV50 copies six
' identity fields into a new CDevice. DataDataToV50 builds a new CDeviceData and fills its
' address-book and authentication parts by calling the per-type converter classes. It skips any
' source collection that is Nothing and leaves the V50 default in its place.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V41toV50
Public Class CConvertDevice

#Region "Device"

    Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
        ' A new object is returned on every call. A Nothing _Device would fail on the first field
        ' read.
        Dim objReturn As New bt.psa.v4.DataObjectV50.CDevice
        With objReturn
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return objReturn

    End Function

#End Region

#Region "DeviceData"

    Public Shared Function DataDataToV50(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.CDeviceData
        Dim objReturn As New DataObjectV50.Device.CDeviceData
        ' Address is always created, even when the source has no address, so the result's Address
        ' is never Nothing. Its collections are filled only for source collections that exist.
        objReturn.Address = New DataObjectV50.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objReturn.Address.AbbrCollection = DataConvertV50.UnityToUnity.V41toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objReturn.Address.GroupAbbrCollection = DataConvertV50.UnityToUnity.V41toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objReturn.Address.ProgramKeyCollection = DataConvertV50.UnityToUnity.V41toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is created only when the source has it. AuthSetting is converted with no
        ' destination, so CAuthSetting.ConvertItem builds a new one. That call reads the source
        ' AuthSetting without a null check.
        If _DeviceData.Authentication IsNot Nothing Then
            objReturn.Authentication = New DataObjectV50.Device.CAuthentication
            objReturn.Authentication.AuthSetting = DataConvertV50.UnityToUnity.V41toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' oAppOption is used only for the user collection. None of the other converters
                ' receive it.
                objReturn.Authentication.UserCollection = DataConvertV50.UnityToUnity.V41toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objReturn.Authentication.TrackCollection = DataConvertV50.UnityToUnity.V41toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return objReturn

    End Function

#End Region


End Class
End Namespace
