' Builds V53 device objects from V50 ones. DevicetoV53 copies the six identifying fields of a
' device. DataDatatoV53 builds a new device-data object and hands its address book and
' authentication parts to the per-area converters. It forwards the app option and the monochrome
' flag only to the user and track collection converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V50toV53
Public Class CConvertDevice

#Region "Device"
    ''' <summary>
    ''' [Param] CADevice
    ''' [Return] CADevice
    ''' [Note] V4.0→V4.1
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV50.CDevice) As DataObjectV53.CDevice
        Dim ret As New DataObjectV53.CDevice
        ret.FWVersion = _Device.FWVersion
        ret.HostAddress = _Device.HostAddress
        ret.MacAddress = _Device.MacAddress
        ret.ModelName = _Device.ModelName
        ret.SysName = _Device.SysName
        ret.SysObjectId = _Device.SysObjectId

        Return ret
    End Function

    ''' <summary>
    ''' [Param] CDeviceData
    ''' [Return] CDeviceData
    ''' [Note] V4.0→V4.1
    ''' </summary>
    Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
        Dim ret As New DataObjectV53.Device.CDeviceData

        ' The address container is always created, even when the source has none, so the result
        ' never has a Nothing Address; each sub-collection is converted only when the source has
        ' it.
        ret.Address = New DataObjectV53.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'V4.1 認証設定
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication stays Nothing when the source has none, and only then
            ' are its setting and collections converted.
            ret.Authentication = New DataObjectV53.Device.CAuthentication

            ' Passing Nothing makes ConvertItem build a new setting; the ByRef write lands in a
            ' temporary, so the returned object is what gets stored.
            ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return ret
    End Function


#End Region


End Class
End Namespace
