' Converts V34 device objects into their V67 counterparts. DevicetoV67 copies the device identity
' fields. DataDatatoV67 builds new V67 device data, passing the address book and the
' authentication parts to the converters in the Address and UserAuth namespaces.
Imports PsaV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports PsaV67 = DRADEVIO.bt.psa.v4.DataObjectV67
Namespace V34toV67
Public Class CConvertDevice

    ''' <summary>
    ''' Builds a new V67 device and copies the six identity fields across unchanged; the source must
    ''' not be Nothing.
    ''' </summary>
    Public Shared Function DevicetoV67(ByVal _Device As PsaV34.CDevice) As PsaV67.CDevice
        Dim objDevice As New PsaV67.CDevice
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
    '機器固有データ変換
    Public Shared Function DataDatatoV67(ByVal source As PsaV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As PsaV67.Device.CDeviceData
        ' Address is always created, so the result has an empty address book even when the source
        ' has none; Authentication is created only when the source has one.
        Dim dest As New PsaV67.Device.CDeviceData

        '------------------------------------------------
        'アドレス帳の変換
        dest.Address = New PsaV67.Device.CAddress
        If Not source.Address Is Nothing Then
            If Not source.Address.AbbrCollection Is Nothing Then
                ' Converted only when both the address book and its abbreviation collection are
                ' present, otherwise AbbrCollection keeps its default.
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If
        '------------------------------------------------
        '認証/部門管理の変換
        If Not source.Authentication Is Nothing Then
            '認証設定の変換
            dest.Authentication = New PsaV67.Device.CAuthentication
            ' Passing Nothing as dest makes the converter create a new V67 setting.
            ' Source.Authentication.AuthSetting is read without a Nothing check, so it must be
            ' present whenever Authentication is.
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            'ユーザー情報の変換
            If Not source.Authentication.UserCollection Is Nothing Then
                ' The application options reach only the user conversion.
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            'Trackデータの変換
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        '------------------------------------------------
        Return dest
    End Function

End Class
End Namespace
