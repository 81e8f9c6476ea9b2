' Builds V50 device objects from V5211 ones. DeviceToV50 copies the device identity fields.
' DataDataToV50 creates a new V50 device data object and passes each address book and
' authentication part to its own converter in the Address and UserAuth areas. The app options and
' the monochrome flag are only passed through here, and the called converters make the mapping
' choices.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace v5211toV50
Public Class CConvertDevice

    ''' <summary>
    ''' Six identity fields are copied, and everything else on the new V50 device keeps its default.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As CDevice) As DataObjectV50.CDevice
        Dim NewDev As New DataObjectV50.CDevice
        With NewDev
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return NewDev
    End Function

    ''' <summary>
    ''' V50のデバイスに変換します
    ''' </summary>
    ''' <param name="_DeviceData">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV50.Device.CDeviceData

        Dim NewObj As New DataObjectV50.Device.CDeviceData
        ' Address is always created, even when the source has none, so callers get an empty
        ' address object. Authentication, by contrast, stays unset when the source lacks it.
        NewObj.Address = New DataObjectV50.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then

            ' Each collection is converted only when it is present, so a missing source collection
            ' leaves the new CAddress's own value in place.
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                NewObj.Address.AbbrCollection = V5211toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                NewObj.Address.GroupAbbrCollection = V5211toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                NewObj.Address.ProgramKeyCollection = V5211toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        If _DeviceData.Authentication IsNot Nothing Then
            NewObj.Authentication = New DataObjectV50.Device.CAuthentication

            'only move the contect when button "convert" was clicked
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem create a new setting. IsNeedTrack decides
            ' whether a UserSelect track type becomes OnWithUserAuthentication (True) or None
            ' (False).
            NewObj.Authentication.AuthSetting = V5211toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                NewObj.Authentication.UserCollection = V5211toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' The track converter gets IsMonochrome as well as the app options.
                NewObj.Authentication.TrackCollection = V5211toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If

        End If

        Return NewObj
    End Function

End Class
End Namespace
