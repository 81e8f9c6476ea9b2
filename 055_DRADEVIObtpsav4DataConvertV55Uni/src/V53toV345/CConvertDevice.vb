' Builds the V345 device and device data objects from their V53 counterparts. DeviceToV345 copies
' the device's identity fields. DataDataToV345 converts the address book and user authentication
' parts by handing each sub-collection to its own converter, and passes the application options on
' for the authentication settings and users.
Namespace V53toV345

Public Class CConvertDevice

    ''' <summary>
    ''' Only these six identity fields are copied into a new object; any other field of the V345
    ''' device keeps whatever its constructor gives it.
    ''' </summary>
    Public Shared Function DeviceToV345(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice

        Dim _DeviceV35 As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice

        _DeviceV35.FWVersion = _Device.FWVersion
        _DeviceV35.HostAddress = _Device.HostAddress
        _DeviceV35.MacAddress = _Device.MacAddress
        _DeviceV35.ModelName = _Device.ModelName
        _DeviceV35.SysName = _Device.SysName
        _DeviceV35.SysObjectId = _Device.SysObjectId

        Return _DeviceV35

    End Function

    Public Shared Function DataDataToV345(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData

        Dim _DeviceDataV35 As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData

        'アドレス帳
        _DeviceDataV35.Address = New DataObjectV345.Device.CAddress
        ' The Address object is always created, even when the source has none; each of the three
        ' collections is assigned only when the source one exists, otherwise it keeps the value
        ' set by the new CAddress.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceDataV35.Address.AbbrCollection = V53toV345.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceDataV35.Address.GroupAbbrCollection = V53toV345.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceDataV35.Address.ProgramKeyCollection = V53toV345.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        'ユーザー認証
        If _DeviceData.Authentication IsNot Nothing Then

            ' Authentication is set only when the source has one; otherwise it is left unassigned
            ' on the result.
            _DeviceDataV35.Authentication = New DataObjectV345.Device.CAuthentication

            ' _AppOption must not be Nothing here. This flag decides whether a "UserSelect" track
            ' type becomes "OnWithUserAuthentication" (True) or "None" (False) inside
            ' CAuthSetting.ConvertItem.
            Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing as dest makes ConvertItem build a new setting; the source
            ' AuthSetting is read without a null check.
            _DeviceDataV35.Authentication.AuthSetting = V53toV345.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then _DeviceDataV35.Authentication.UserCollection = V53toV345.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then _DeviceDataV35.Authentication.TrackCollection = V53toV345.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)

        End If


        Return _DeviceDataV35

    End Function


End Class

End Namespace
