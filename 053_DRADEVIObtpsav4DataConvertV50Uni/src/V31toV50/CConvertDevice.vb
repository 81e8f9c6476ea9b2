' Converts V3.1 device objects into their V5.0 forms. DeviceToV50 copies a device's identifying
' fields into a new object. DataDataToV50 builds new device data that holds only the address book
' and the authentication parts; it hands each collection to the matching V31toV50 converter and
' skips any part the source does not have.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v4

Namespace V31toV50
Public Class CConvertDevice

    ''' <summary>
    ''' デバイスオブジェクト変換処理
    ''' </summary>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function DeviceToV50(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV50.CDevice

        ' Only these six fields are carried over, and _Device must not be Nothing.
        Dim dest As New v4.DataObjectV50.CDevice

        dest.FWVersion = _Device.FWVersion
        dest.HostAddress = _Device.HostAddress
        dest.MacAddress = _Device.MacAddress
        dest.ModelName = _Device.ModelName
        dest.SysName = _Device.SysName
        dest.SysObjectId = _Device.SysObjectId

        Return dest 
    End Function

    ''' <summary>
    ''' デバイスデータオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="oAppOption">アプリケーションオプション情報</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function DataDataToV50(ByVal source As v3.DataObjectV31.Device.CDeviceData, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            ) As v4.DataObjectV50.Device.CDeviceData

        Dim dest As New v4.DataObjectV50.Device.CDeviceData

        '変換対象データを指定

        'アドレス帳変換
        dest.Address = New v4.DataObjectV50.Device.CAddress
        ' dest.Address is created even when the source has no address book, so the result always
        ' has an Address; its AbbrCollection is set only when the source has one.
        If source.Address IsNot Nothing _
         AndAlso source.Address.AbbrCollection IsNot Nothing Then

            dest.Address.AbbrCollection = DataConvertV50.UnityToUnity.V31toV50.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        '認証情報変換
        If source.Authentication IsNot Nothing Then
            dest.Authentication = New v4.DataObjectV50.Device.CAuthentication
            ' AuthSetting is converted whenever Authentication exists, while the two collections
            ' below are each guarded; Nothing is passed as the destination argument.
            dest.Authentication.AuthSetting = DataConvertV50.UnityToUnity.V31toV50.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If source.Authentication.UserCollection IsNot Nothing Then
                ' oAppOption is passed only to the user collection converter, and no other part of
                ' the conversion receives it.
                dest.Authentication.UserCollection = DataConvertV50.UnityToUnity.V31toV50.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If source.Authentication.TrackCollection IsNot Nothing Then
                dest.Authentication.TrackCollection = DataConvertV50.UnityToUnity.V31toV50.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        

        Return dest
    End Function

End Class
End Namespace
