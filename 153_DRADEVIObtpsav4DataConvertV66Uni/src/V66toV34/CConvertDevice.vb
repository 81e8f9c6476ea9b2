' Builds V34 device objects from their V66 counterparts. DeviceToV34 copies the device identity
' values. DataDataToV34 creates a new V34 device data object and delegates the address and
' authentication parts to the per-area converters, skipping any part whose V66 counterpart is
' Nothing. The application option object supplies the tracking flag for the auth setting converter
' and is also handed to the user collection converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DstD = DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
Imports DstDD = DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66toV34
Public Class CConvertDevice

    ''' <summary>
    ''' Returns a new V34 device with six identity values copied unchanged; the function name serves
    ''' as the result variable.
    ''' </summary>
    Public Shared Function DeviceToV34(ByVal _Device As DstD) As CDevice
        DeviceToV34 = New CDevice
        DeviceToV34.FWVersion = _Device.FWVersion
        DeviceToV34.HostAddress = _Device.HostAddress
        DeviceToV34.MacAddress = _Device.MacAddress
        DeviceToV34.ModelName = _Device.ModelName
        DeviceToV34.SysName = _Device.SysName
        DeviceToV34.SysObjectId = _Device.SysObjectId
    End Function
    Public Shared Function DataDataToV34(ByVal _DeviceData As DstDD, _
                                         ByVal _AppOption As CAppOption) As CDeviceData
        DataDataToV34 = New CDeviceData
        ' Address is always created, so the result never has a Nothing Address even when the
        ' source has none; its collections then stay at their defaults.
        DataDataToV34.Address = New CAddress
        ' アドレス変換
        If _DeviceData.Address IsNot Nothing Then
            With _DeviceData.Address
                ' Each collection is converted only when present; otherwise the destination
                ' collection is left untouched.
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DataDataToV34.Address.AbbrCollection = _
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DataDataToV34.Address.GroupAbbrCollection = _
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DataDataToV34.Address.ProgramKeyCollection = _
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End With
        End If
        ' 認証情報
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source carries it.
            DataDataToV34.Authentication = New CAuthentication
            'パブリック機能制限を使用する
            Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            With DataDataToV34.Authentication
                ' Passing Nothing as the destination makes ConvertItem build a fresh setting; the
                ' option flag decides how a UserSelect track type is resolved there.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                ' ユーザー
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End With
        End If

    End Function
End Class
End Namespace
