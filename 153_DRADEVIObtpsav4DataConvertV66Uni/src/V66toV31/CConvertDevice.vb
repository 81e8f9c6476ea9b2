' Top-level entry for turning V66 device objects into V31 ones. DeviceToV31 copies the identity
' fields of a device. DataDataToV31 builds the device data by handing each address and
' authentication part to its converter in the Address and UserAuth namespaces, and passes the
' application options on to the authentication converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.UserAuth

Namespace V66toV31
    ''' <summary>
    ''' Convert Unity to Unity Layer
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a new V31 device carrying the source's firmware version, host address, MAC
        ''' address, model name, system name and system object id; nothing else is copied.
        ''' </summary>
        Public Shared Function DeviceToV31(ByVal _Device As DataObjectV66.CDevice) As DataObjectV31.CDevice
            Dim ret As New DataObjectV31.CDevice
            ret.FWVersion = _Device.FWVersion
            ret.HostAddress = _Device.HostAddress
            ret.MacAddress = _Device.MacAddress
            ret.ModelName = _Device.ModelName
            ret.SysName = _Device.SysName
            ret.SysObjectId = _Device.SysObjectId
            Return ret
        End Function

        ''' <summary>
        ''' Convert DeviceData to DataObjectV31.Device.CDeviceData
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV31(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV31.Device.CDeviceData
            Dim ret As New DataObjectV31.Device.CDeviceData

            ' The V31 address is always created, even when the source has none. Each of the three
            ' collections is converted only when present; otherwise it is left as the new CAddress
            ' holds it.
            ret.Address = New DataObjectV31.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then ret.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then ret.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then ret.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            ' Authentication is built only when the source has it; otherwise ret.Authentication
            ' stays as the new CDeviceData left it.
            If _DeviceData.Authentication IsNot Nothing Then
                ret.Authentication = New DataObjectV31.Device.CAuthentication
                ' This option decides how a "UserSelect" tracking type is resolved in
                ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication" and False gives
                ' "None".
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a fresh V31 setting rather than
                ' fill an existing one. The user collection converter also receives the
                ' application options, while the track collection converter does not.
                ret.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then ret.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then ret.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

            Return ret
        End Function
    End Class
End Namespace
