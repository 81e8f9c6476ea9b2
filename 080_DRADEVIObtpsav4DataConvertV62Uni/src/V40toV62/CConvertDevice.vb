' Converts device identity and device data objects from the V40 object model to the V62 one.
' DevicetoV62 copies the device's identity fields. DataDatatoV62 builds a new V62 device-data
' object and hands the address abbreviations, the authentication setting, the users and the tracks
' to the converters in the Address and UserAuth namespaces. Only the user conversion receives the
' application option.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V40toV62
Public Class CConvertDevice

    ''' <summary>
    ''' DevicetoV62
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV62(ByVal _Device As V40.CDevice) As V62.CDevice

        ' Builds a fresh V62 object and copies the six identity fields one by one; no other member
        ' of the source is carried over.
        Dim _Dev50 As New V62.CDevice
        With _Dev50
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _Dev50

    End Function

    ''' <summary>
    ''' Deviceを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV62(ByVal source As V40.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V62.Device.CDeviceData

        Dim dest As New V62.Device.CDeviceData

        ' Address Book / Device Addressの変換
        dest.Address = New V62.Device.CAddress
        ' The V62 address is always created, so dest.Address is never Nothing; when the source has
        ' no address or no abbreviation list, its collection is left unset.
        If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
            dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' Authentication変換
        If (source.Authentication IsNot Nothing) Then

            dest.Authentication = New V62.Device.CAuthentication
            With dest.Authentication

                '-------------------------------------------------------------------------------------
                ' 認証設定のコピー
                '-------------------------------------------------------------------------------------
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            End With

            ' ユーザー一覧のコピー
            If (source.Authentication.UserCollection IsNot Nothing) Then
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            ' Track一覧のコピー
            If (source.Authentication.TrackCollection IsNot Nothing) Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If

        End If

        Return dest
    End Function

End Class
End Namespace
