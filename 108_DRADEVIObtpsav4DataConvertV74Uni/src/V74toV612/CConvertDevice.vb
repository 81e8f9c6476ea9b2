' Builds V612 device objects from V74 ones. DevicetoV612 copies the device identity fields.
' DataDatatoV612 converts the address-book and authentication data by handing each part to its own
' converter, and passes the app options and the monochrome flag on to the user and track
' converters.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV612
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceオブジェクトの変換
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>CDeviceオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV74.CDevice) As DataObjectV612.CDevice
            ' Every call returns a new object holding only these six fields; the source object is
            ' only read.
            Dim Device As New DataObjectV612.CDevice
            With Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return Device
        End Function

        ''' <summary>
        ''' CDeviceDataオブジェクトの変換
        ''' </summary>
        ''' <param name="_DeviceData">変換元オブジェクト</param>
        ''' <returns>CDeviceDataオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
                                            ByVal _AppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) _
                                            As DataObjectV612.Device.CDeviceData
            Dim DeviceData As New DataObjectV612.Device.CDeviceData
            '機能情報を変換
            'Address
            DeviceData.Address = New DataObjectV612.Device.CAddress
            ' Address is always created, even when the source has none, so the returned Address is
            ' never Nothing. Each of its three collections is converted only when the matching
            ' source collection exists.
            If _DeviceData.Address IsNot Nothing Then
                'アドレス帳主キー情報
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラムキー情報
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise the value the
                ' new CDeviceData starts with is kept.
                DeviceData.Authentication = New DataObjectV612.Device.CAuthentication()


                ' AuthSetting is read without a null check. Nothing as destination asks the
                ' converter to build a new object, and BulkFunctionConvertUserSelect is the flag
                ' that decides what a UserSelect track type becomes.
                DeviceData.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V74toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    'ユーザー情報 ユーザー一覧
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'Track
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' Track conversion is the one step here that also receives IsMonochrome,
                    ' alongside the app options.
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection _
                                                                    (_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return DeviceData
        End Function

    End Class
End Namespace
