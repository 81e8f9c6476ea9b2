' Converts top-level V65 device records into V40 form. DeviceToV40 copies a device's identifying
' fields. DataDataToV40 builds the V40 device data by handing the address book collections and the
' authentication parts to the per-type converters in the Address and UserAuth namespaces. The
' application options are passed along to decide how user-selected tracking is mapped and to drive
' user conversion.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV40.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV40.UserAuth

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V65toV40
Public Class CConvertDevice

#Region "Convert Device Data"
    ''' <summary>
    ''' Creates a new V40 device and copies only the firmware version, host and MAC address, model
    ''' name, system name and system object id.
    ''' </summary>
    Public Shared Function DeviceToV40(ByVal _Device As DataObjectV65.CDevice) As DataObjectV40.CDevice
        Dim objDeviceToV40 As New DataObjectV40.CDevice
        objDeviceToV40.FWVersion = _Device.FWVersion
        objDeviceToV40.HostAddress = _Device.HostAddress
        objDeviceToV40.MacAddress = _Device.MacAddress
        objDeviceToV40.ModelName = _Device.ModelName
        objDeviceToV40.SysName = _Device.SysName
        objDeviceToV40.SysObjectId = _Device.SysObjectId
        Return objDeviceToV40
    End Function

    Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV65.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV40.Device.CDeviceData
        Dim objDeviceDataToV40 As New DataObjectV40.Device.CDeviceData()
        ' The V40 Address container is always created, even when the source has none, so callers
        ' always get an Address. Each sub-collection is converted only when it is present in the
        ' source.
        objDeviceDataToV40.Address = New DataObjectV40.Device.CAddress()
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objDeviceDataToV40.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objDeviceDataToV40.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objDeviceDataToV40.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is converted only when the source has it. Otherwise the result's
        ' Authentication is left as the new CDeviceData holds it.
        If _DeviceData.Authentication IsNot Nothing Then
            objDeviceDataToV40.Authentication = New DataObjectV40.Device.CAuthentication()
            ' This option decides how a source TrackType of UserSelect is mapped: True yields
            ' OnWithUserAuthentication, and False yields None.
            Dim needTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Nothing is passed as the destination, so ConvertItem creates a fresh V40 auth
            ' setting.
            objDeviceDataToV40.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, needTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The whole application option set goes to user conversion, not just the tracking
                ' flag.
                objDeviceDataToV40.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objDeviceDataToV40.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return objDeviceDataToV40
    End Function

#End Region

End Class
End Namespace
