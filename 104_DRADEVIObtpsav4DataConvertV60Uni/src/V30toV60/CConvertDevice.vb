' Turns V30 device objects into V60 ones. DevicetoV60 copies the identifying fields. DataDatatoV60
' builds a V60 device-data object and hands the address-book and authentication parts to the
' converters in the Address and UserAuth namespaces. It passes the application options only to the
' user conversion and the monochrome flag only to the auth-setting conversion. Both methods return
' a new object and leave the source unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V30toV60
Public Class CConvertDevice

    Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As CDevice

        ' _Device is dereferenced directly, so passing Nothing throws a NullReferenceException.
        Dim returnDeviceV60 As CDevice = New CDevice
        returnDeviceV60.FWVersion = _Device.FWVersion
        returnDeviceV60.HostAddress = _Device.HostAddress
        returnDeviceV60.MacAddress = _Device.MacAddress
        returnDeviceV60.ModelName = _Device.ModelName
        returnDeviceV60.SysName = _Device.SysName
        returnDeviceV60.SysObjectId = _Device.SysObjectId

        Return (returnDeviceV60)

    End Function

    '-----------------------------------------------------------------------
    '　機能：DeviceData情報をV30からV60へコンバートする
    '　引数：source          - 変換元データ
    '　　　：oAppOption      - アプリケーションオプション管理クラス
    '　戻値：CDeviceData     - 変換後データ
    '-----------------------------------------------------------------------
    Public Shared Function DataDatatoV60(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData

        Dim dest As New Device.CDeviceData

        '【共通-住所帳情報】
        dest.Address = New Device.CAddress
        ' The destination Address object is always created, even when the source has no address
        ' data, so callers get a non-Nothing Address whose collection is simply left unset.
        If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
            dest.Address.AbbrCollection = V30toV60.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
        '【共通-認証情報】
        If (source.Authentication IsNot Nothing) Then
            dest.Authentication = New Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a fresh setting object. The source
            ' AuthSetting must not be Nothing, because ConvertItem reads its members without any
            ' checks.
            dest.Authentication.AuthSetting = V30toV60.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
            If (source.Authentication.UserCollection IsNot Nothing) Then
                dest.Authentication.UserCollection = V30toV60.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If (source.Authentication.TrackCollection IsNot Nothing) Then
                dest.Authentication.TrackCollection = V30toV60.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return (dest)

    End Function

End Class
End Namespace
