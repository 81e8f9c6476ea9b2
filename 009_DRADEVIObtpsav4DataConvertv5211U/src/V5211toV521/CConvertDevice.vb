' Builds V521 device objects from V5211 ones: a device identity record, and device data holding
' the address book and user authentication sections. Each section is handed to its converter class
' under V5211toV521. The app option values and the monochrome flag are passed through to decide
' how user, tracking and function-limit data are mapped.
Namespace V5211toV521
Public Class CConvertDevice

    ''' <summary>
    ''' Copies the six identity fields into a new V521 device; any other fields of the new object
    ''' keep whatever its constructor gives them.
    ''' </summary>
    Public Shared Function DeviceToV521(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
        Dim _v521Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
        _v521Device.FWVersion = _Device.FWVersion
        _v521Device.HostAddress = _Device.HostAddress
        _v521Device.MacAddress = _Device.MacAddress
        _v521Device.ModelName = _Device.ModelName
        _v521Device.SysName = _Device.SysName
        _v521Device.SysObjectId = _Device.SysObjectId
        Return _v521Device
    End Function

    Public Shared Function DataDataToV521(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
        Dim _v521Data As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
        '3.Address
        _v521Data.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress()
        ' An empty Address is always created, so the result has one even when the source has none.
        ' Each collection inside it is converted only when present and is otherwise left as the
        ' new object holds it.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                '3.1.1. Abbr
                '3.1.1.4. UserAbbr
                '3.1.1.5. Bookmark
                _v521Data.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                '3.1.2. GroupAbbr
                _v521Data.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                '3.2. CProgramKey
                _v521Data.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is built only when the source has it. AuthSetting inside it is converted
        ' without a null check, while the user and track collections are skipped when Nothing.
        If _DeviceData.Authentication IsNot Nothing Then
            '4.Authentication
            _v521Data.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication
            ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem: a UserSelect track type
            ' turns into OnWithUserAuthentication when True and into None when False. Passing
            ' Nothing as dest makes ConvertItem create the object.
            Dim _b As Boolean = _AppOption.BulkFunctionConvertUserSelect
            _v521Data.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _b)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _v521Data.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _v521Data.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return _v521Data
    End Function

End Class
End Namespace
