' Converts v322 device data objects into their v64 counterparts, building a new destination object
' on each call and filling it field by field. DevicetoV64 copies the six device identity fields
' directly. DataDatatoV64 hands the address book abbreviations and the authentication parts to the
' per-area converters under V322toV64. It passes the application option to the user converter and
' the monochrome flag to the track converter.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V322toV64

    ''' <summary>
    ''' デバイスデータ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "メンバー"
#End Region

#Region "変換"
        ''' <summary>
        ''' 装置構成
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV64(ByVal _Device As DataObjectV322.CDevice) As DataObjectV64.CDevice
            ' Each call creates a fresh v64 object and only reads the source, so _Device must not
            ' be Nothing.
            Dim ObjectV64 As DataObjectV64.CDevice _
                = New DataObjectV64.CDevice

            ' The six identity values are copied one to one with no conversion or checks.
            ObjectV64.FWVersion = _Device.FWVersion
            ObjectV64.HostAddress = _Device.HostAddress
            ObjectV64.MacAddress = _Device.MacAddress
            ObjectV64.ModelName = _Device.ModelName
            ObjectV64.SysName = _Device.SysName
            ObjectV64.SysObjectId = _Device.SysObjectId

            Return ObjectV64
        End Function

        ''' <summary>
        ''' デバイスデータの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="oAppOption">アプリケーション制御オプション</param>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks>デバイスデータの変換</remarks>
        Public Shared Function DataDatatoV64(ByVal source As DataObjectV322.Device.CDeviceData, _
                                             ByVal oAppOption As AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV64.Device.CDeviceData

            Dim dest As New psa.v4.DataObjectV64.Device.CDeviceData
            ' Address is created even when the source has none, so the result always carries an
            ' Address. Its AbbrCollection is converted only when both the source Address and its
            ' collection exist.
            dest.Address = New DataObjectV64.Device.CAddress
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = V322toV64.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            ' Without source authentication, dest.Authentication is not assigned here and keeps
            ' whatever the new CDeviceData holds.
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New psa.v4.DataObjectV64.Device.CAuthentication
                ' Nothing is passed as dest, so ConvertItem builds a new setting object, and the
                ' return value is what gets stored.
                dest.Authentication.AuthSetting = V322toV64.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = V322toV64.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = V322toV64.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return dest

        End Function


#End Region
    End Class

End Namespace
