' Builds V41 device objects from their V521 counterparts. DeviceToV41 copies a device's identity
' fields. DataDataToV41 converts the address book and authentication data by handing each section
' to the matching converter in the Address and UserAuth namespaces. An application option decides
' how a user-selected tracking mode is resolved during the authentication step.
Namespace V521toV41
Public Class CConvertDevice

    ''' <summary>
    ''' CDevice → CDeviceV41
    ''' </summary>
    Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
        ' Always returns a new object; only the six identity fields below are carried across.
        Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId
        Return objDevice
    End Function

    ''' <summary>
    ''' CDeviceData → CDeviceDataV41
    ''' </summary>
    Public Shared Function DataDataToV41(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
        Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
        ' Address is created unconditionally, so the result's Address is never Nothing even when
        ' the source has none; each collection is converted only if present and is otherwise left
        ' as the new CAddress holds it.
        objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                'Abbr
                objDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                'GroupAbbr
                objDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV41.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                'ProgramKey
                objDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV41.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication stays unset when the source has none. When it is present,
        ' _AppOption must be non-Nothing, and AuthSetting is converted without a Nothing check, so
        ' it must be present too.
        If _DeviceData.Authentication IsNot Nothing Then
            objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAuthentication

            ' Passed through to CAuthSetting.ConvertItem, where it turns a TrackType of
            ' "UserSelect" into "OnWithUserAuthentication" when True or "None" when False; passing
            ' Nothing as dest makes ConvertItem create a fresh CAuthSetting.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            'AuthSetting
            objDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV41.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            'User
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                objDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV41.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'Track
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV41.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If


        Return objDeviceData
    End Function

End Class
End Namespace
