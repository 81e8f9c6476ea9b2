' Converts the V32 device and device-data objects into new V612 objects, reading the source
' without changing it. DevicetoV612 copies six identity fields of the device one to one.
' DataDatatoV612 always gives the result an address object and adds authentication only when the
' source has it. It hands the abbreviation, settings, user and track parts to the CAbbr,
' CAuthSetting, CUser and CTrack converters, in that order.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.BackupV612
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Management
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition.Common
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition.ForwardingPartition
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition.PrintPartition

Namespace V32toV612
    Public Class CConvertDevice

        '＜説明＞
        '　装置情報をV612形式に変換する 
        '
        '＜引数＞ 
        '_Device : 変換元の装置情報 
        '
        '＜戻り値＞ 
        'CDevice : 変換後の装置情報 
        '
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV32.CDevice) As DataObjectV612.CDevice
            Dim oCoverV612Device As New DataObjectV612.CDevice
            With oCoverV612Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return oCoverV612Device
        End Function

        '＜説明＞
        '　デバイスデータをV612形式に変換する 
        '
        '＜引数＞ 
        'source : 変換元のデバイスデータ 
        'oAppOption : アプリケーションオプション 
        '
        '＜戻り値＞ 
        'CDeviceData : 変換後のデバイスデータ 
        '
        Public Shared Function DataDatatoV612( _
            ByVal source As DataObjectV32.Device.CDeviceData, _
            ByVal oAppOption As InterfaceDefine.AppOption.CAppOption _
            ) As DataObjectV612.Device.CDeviceData

            ' デバイスデータオブジェクト
            Dim devicedata As New DataObjectV612.Device.CDeviceData

            ' アドレスCollectionを生成
            devicedata.Address = New DataObjectV612.Device.CAddress
            ' Address is created even when the source has none, so callers always get a
            ' non-Nothing Address. Its AbbrCollection stays unset unless the source has both an
            ' address and an abbreviation collection.
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                devicedata.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' 認証情報Collectionを生成
            If source.Authentication IsNot Nothing Then
                ' Authentication stays Nothing when the source has none. When it is present,
                ' AuthSetting is converted with a Nothing destination, so ConvertItem allocates a
                ' new settings object. source.Authentication.AuthSetting must be set, because
                ' ConvertItem reads its members directly.
                devicedata.Authentication = New DataObjectV612.Device.CAuthentication

                ' 認証情報
                devicedata.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ' user-collectionがある場合、変換する
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    ' Only the user-collection conversion receives the application options; the
                    ' track and abbreviation converters take the source collection alone.
                    devicedata.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ' track-collectionがある場合、変換する
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    devicedata.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return devicedata
        End Function
    End Class
End Namespace
