' Copies a DataObjectV40 device and its device data into new DataObjectV65 objects. DevicetoV65
' assigns the identifying properties directly, while DataDatatoV65 passes the address-book
' abbreviations, the authentication setting, the users and the tracks to the converters under
' V40toV65. The application options go only to the user conversion.
Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V40toV65
Public Class CConvertDevice

    ''' <summary>
    '''DataObjectV40 -> DataObjectV65
    ''' </summary>
    ''' <param name="_Device">変換前のDataObjectV40.CDevice</param>
    ''' <returns>DataObjectV65.CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV65(ByVal _Device As DataObjectV40.CDevice) As DataObjectV65.CDevice
        ' The result is always a new CDevice, and the six values are assigned as they stand with
        ' no conversion.
        Dim _DevicetoV65 As New DataObjectV65.CDevice

        _DevicetoV65.FWVersion = _Device.FWVersion
        _DevicetoV65.HostAddress = _Device.HostAddress
        _DevicetoV65.MacAddress = _Device.MacAddress
        _DevicetoV65.ModelName = _Device.ModelName
        _DevicetoV65.SysName = _Device.SysName
        _DevicetoV65.SysObjectId = _Device.SysObjectId

        Return _DevicetoV65
    End Function

    Public Shared Function DataDatatoV65(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV65.Device.CDeviceData

        Dim dest As New DataObjectV65.Device.CDeviceData

        'アドレス帳設定
        dest.Address = New DataObjectV65.Device.CAddress
        ' Address is always created, even when the source has none, but AbbrCollection is
        ' converted only when both the source Address and its collection exist.
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = V40toV65.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        'IWS認証設定（分解能不足分）
        If Not source.Authentication Is Nothing Then

            dest.Authentication = New DataObjectV65.Device.CAuthentication 'IWS認証設定情報を生成
            ' Passing Nothing as dest makes ConvertItem create the setting object. ConvertItem
            ' reads AuthSetting without a null check, so that member must be present whenever
            ' Authentication is.
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            'ユーザー集計情報変換
            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = V40toV65.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            'カード情報変換
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = V40toV65.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return dest

    End Function

End Class
End Namespace
