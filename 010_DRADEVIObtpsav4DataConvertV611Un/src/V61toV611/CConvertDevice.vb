' Builds the V611 device objects for the conversion. DevicetoV611 copies a device's identifying
' fields. DataDatatoV611 assembles the V611 device data by handing the address book and
' authentication parts to the per-area converter classes. The caller's options and the monochrome
' flag steer how the track mode, users and tracks are converted.
Namespace V61toV611
''' <summary>
''' V61toV611 Device Convet Class
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' デバイスのコンバート
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
        ' The argument is already a V611 device; a new instance receives six fields (firmware
        ' version, host and MAC address, model name, system name, object ID), and nothing else is
        ' carried over.
        Dim ConvertDevice611 As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
        ConvertDevice611.FWVersion = _Device.FWVersion
        ConvertDevice611.HostAddress = _Device.HostAddress
        ConvertDevice611.MacAddress = _Device.MacAddress
        ConvertDevice611.ModelName = _Device.ModelName
        ConvertDevice611.SysName = _Device.SysName
        ConvertDevice611.SysObjectId = _Device.SysObjectId
        Return ConvertDevice611
    End Function

    ''' <summary>
    ''' デバイスデータのコンバート
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <param name="_AppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV611(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
        Dim ConvertData611 As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
        ' An Address object is always created, even when the source has none; each address
        ' collection is converted only when its source collection is present.
        ConvertData611.Address = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ConvertData611.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                ConvertData611.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                ConvertData611.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Unlike Address, Authentication stays unset when the source has none.
        If _DeviceData.Authentication IsNot Nothing Then
            ConvertData611.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAuthentication
            ' BulkFunctionConvertUserSelect becomes the IsNeedTrack argument of
            ' CAuthSetting.ConvertItem, which uses it to resolve a 'UserSelect' track type;
            ' passing Nothing as dest makes ConvertItem create the V611 setting.
            Dim IsMakeTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ConvertData611.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsMakeTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' IsMonochrome goes to both the user and the track converters, and the user
                ' converter also receives the options.
                ConvertData611.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ConvertData611.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return ConvertData611
    End Function

End Class
End Namespace
