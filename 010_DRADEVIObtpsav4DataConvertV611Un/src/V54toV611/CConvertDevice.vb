' Converts the top-level V54 device record and its device data into V611 form. DevicetoV611 copies
' the device's identifying values. DataDatatoV611 converts the address and authentication data by
' handing each part to the Address and UserAuth converters. Along the way it passes on the
' application option and monochrome flag those converters need.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V54toV611
    Public Class CConvertDevice
        Public Shared Function DevicetoV611(ByVal _Device As DataObjectV54.CDevice) As DataObjectV611.CDevice
            ' Only these six identity values are carried over; every other member of the new V611
            ' device keeps its constructor default.
            Dim objDevice As New DataObjectV611.CDevice

            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDevice
        End Function

        Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV54.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
            Dim objDeviceData As New DataObjectV611.Device.CDeviceData
            Dim IsTarckSetting As Boolean

            With objDeviceData

                'アドレス
                .Address = New DataObjectV611.Device.CAddress
                ' An Address object is always created, even when the source has none. Each address
                ' collection is converted only when the source has it; otherwise it keeps the new
                ' object's default.
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                '認証
                If _DeviceData.Authentication IsNot Nothing Then
                    ' Authentication is created only when the source has it. The bulk user-select
                    ' option becomes IsNeedTrack for CAuthSetting.ConvertItem, which decides what
                    ' a "UserSelect" track type turns into. AuthSetting is converted without a
                    ' Nothing check, while the user and track collections are guarded.
                    .Authentication = New DataObjectV611.Device.CAuthentication

                    'トラック設定を行うかどうか
                    IsTarckSetting = _AppOption.BulkFunctionConvertUserSelect

                    '認証設定
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsTarckSetting)
                    'ユーザ
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    'トラック設定
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If

            End With

            Return objDeviceData
        End Function
    End Class
End Namespace
