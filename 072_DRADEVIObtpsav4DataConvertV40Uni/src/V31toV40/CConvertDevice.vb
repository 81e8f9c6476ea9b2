' Converts V3.1 device records into new V4.0 objects. DeviceToV40 copies a device's identity
' fields. DataDataToV40 builds the V4.0 device data and passes the address abbreviations, the
' authentication setting, the users and the tracks to the matching converters in the Address and
' UserAuth namespaces, then assembles what they return.
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V31toV40
Public Class CConvertDevice
    ''' <summary>
    ''' 1)Deviceを変換する
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks>UnityMgtV32用に新規作成</remarks>
    Public Shared Function DeviceToV40(ByVal _Device As v3.DataObjectV31.CDevice) As CDevice
        ' Each call returns a new object. Only the six fields below are set from the source; any
        ' other field keeps the value the V4.0 constructor gives it.
        Dim objV40Device As New CDevice

        objV40Device.FWVersion = _Device.FWVersion
        objV40Device.HostAddress = _Device.HostAddress
        objV40Device.MacAddress = _Device.MacAddress
        objV40Device.ModelName = _Device.ModelName
        objV40Device.SysName = _Device.SysName
        objV40Device.SysObjectId = _Device.SysObjectId

        Return objV40Device
    End Function

    ''' <summary>
    ''' 2)DeviceDataを変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>UnityMgtV32用に新規作成</remarks>
    Public Shared Function DataDataToV40(ByVal source As v3.DataObjectV31.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData
        Dim dest As New v4.DataObjectV40.Device.CDeviceData

        ' Address is always created, so dest.Address is never Nothing. Its AbbrCollection is only
        ' replaced when the source has both an Address and an AbbrCollection.
        dest.Address = New v4.DataObjectV40.Device.CAddress()

        If (source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing) Then
            ' 宛先設定
            dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' 認証設定
        If (source.Authentication IsNot Nothing) Then
            dest.Authentication = New v4.DataObjectV40.Device.CAuthentication()

            ' 認証設定
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            ' ユーザ情報
            If (source.Authentication.UserCollection IsNot Nothing) Then
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
            End If

            ' カード情報（CardInfo）
            If (source.Authentication.TrackCollection IsNot Nothing) Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return dest
    End Function

End Class
End Namespace
