' Copies a V50 device and its device data into new V32 objects. DeviceToV32 handles the identity
' fields. DataDataToV32 always builds a V32 Address and builds Authentication only when the source
' has one. It hands the address collections to the Address converters and the authentication
' setting, users and tracks to the UserAuth converters. The application option supplies the track
' flag for the setting conversion and is passed whole to the user conversion.
Option Strict On
Option Explicit On
Option Infer Off
Namespace V50toV32
    ''' <summary>
    ''' Converts device identity and device data from the V50 objects to the V32 objects.
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are copied. Every other field keeps the default the V32
        ''' constructor gives it.
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As v4.DataObjectV50.CDevice) As v3.DataObjectV32.CDevice
            Dim objDeviceV32 As New v3.DataObjectV32.CDevice()
            With objDeviceV32
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDeviceV32
        End Function
        ''' <summary>
        ''' Returns a new V32 device data object. Members other than Address and Authentication keep
        ''' the V32 constructor defaults.
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal _DeviceData As v4.DataObjectV50.Device.CDeviceData, _
                                             ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.CDeviceData
            Dim objDeviceDataV32 As New v3.DataObjectV32.Device.CDeviceData()

            With objDeviceDataV32

                ' Address is created even when the source Address is Nothing, so the result's
                ' Address is never Nothing. Collections whose source is Nothing keep the CAddress
                ' defaults.
                .Address = New v3.DataObjectV32.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    ' Each collection is converted only when its source collection exists, so one
                    ' missing collection does not stop the other two.
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

                ' Unlike Address, Authentication stays at the constructor default when the source
                ' has none.
                If _DeviceData.Authentication IsNot Nothing Then
                    .Authentication = New v3.DataObjectV32.Device.CAuthentication
                    ' _AppOption is read only inside this branch. It must not be Nothing when the
                    ' source has authentication, or this member access throws.
                    Dim bNeedConvertTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Nothing is passed so a new V32 setting is built. The source AuthSetting must
                    ' not be Nothing.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedConvertTrack)
                    ' The whole application option goes to the user conversion. The track
                    ' conversion needs none.
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End With

            Return objDeviceDataV32
        End Function

    End Class
End Namespace
