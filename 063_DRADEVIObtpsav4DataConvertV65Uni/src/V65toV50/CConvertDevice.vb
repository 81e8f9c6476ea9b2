' Converts V65 device identity and device data into new V50 objects. DeviceToV50 copies the
' identifying fields, and DataDataToV50 builds the address and authentication sections by
' delegating each part to its own V65-to-V50 converter. Any source section that is Nothing is
' skipped. App options and the monochrome flag are passed only to the authentication converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V65toV50
Public Class CConvertDevice


    ''' <summary>
    ''' Copies exactly six identity fields into a new V50 device; its other members keep whatever
    ''' the V50 constructor sets.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DataObjectV65.CDevice) As DataObjectV50.CDevice
        Dim rtn As DataObjectV50.CDevice
        rtn = New DataObjectV50.CDevice
        rtn.FWVersion = _Device.FWVersion
        rtn.HostAddress = _Device.HostAddress
        rtn.MacAddress = _Device.MacAddress
        rtn.ModelName = _Device.ModelName
        rtn.SysName = _Device.SysName
        rtn.SysObjectId = _Device.SysObjectId
        Return rtn
    End Function


    Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV65.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV50.Device.CDeviceData
        Dim rtn As DataObjectV50.Device.CDeviceData
        rtn = New DataObjectV50.Device.CDeviceData
        Dim IsNeedTrack As Boolean

        ' Address is always created, even when the source has none, but each of its three
        ' collections is set only when the source collection exists.
        rtn.Address = New DataObjectV50.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                rtn.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                rtn.Address.GroupAbbrCollection = DataConvertV65.UnityToUnity.V65toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                rtn.Address.ProgramKeyCollection = DataConvertV65.UnityToUnity.V65toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Authentication is assigned only when the source has one; AuthSetting is then read
        ' without a Nothing check, so it must be present.
        If _DeviceData.Authentication IsNot Nothing Then
            rtn.Authentication = New DataObjectV50.Device.CAuthentication
            ' When this option is True, a "UserSelect" track type becomes
            ' "OnWithUserAuthentication" in CAuthSetting.ConvertItem; when it is False, that type
            ' becomes "None".
            IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing as dest makes ConvertItem create a fresh V50 setting.
            rtn.Authentication.AuthSetting = DataConvertV65.UnityToUnity.V65toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)


            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                rtn.Authentication.UserCollection = DataConvertV65.UnityToUnity.V65toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' IsMonochrome is used only by the track conversion.
                rtn.Authentication.TrackCollection = DataConvertV65.UnityToUnity.V65toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If


        Return rtn
    End Function


End Class
End Namespace
