' Turns V40 device objects into new V612 objects of the same shape. DevicetoV612 copies the
' device's identity fields one to one. DataDatatoV612 builds the device data in a fixed order. It
' always creates an address book and fills its abbreviation collection when the source has one.
' Only when the source carries authentication data does it convert the auth setting, users and
' tracks through the UserAuth converters. oAppOption is passed on only to the user conversion.
Imports OUTV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports OUTV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Namespace V40toV612
Public Class CConvertDevice

#Region "デバイス情報"
    ''' <summary>
    ''' デバイス情報の設定
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV612(ByVal _Device As OUTV40.CDevice) As OUTV612.CDevice
        ' Always builds a new V612 device object; the V40 source is only read.
        Dim oDevice As New OUTV612.CDevice
        With oDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return oDevice
    End Function

    ''' <summary>
    ''' バックアップデータデバイスデータ変換処理
    ''' </summary>
    ''' <param name="source">変換元データ(概要)</param>
    ''' <returns>変換後データ(バックアップデータ)</returns>
    ''' <remarks>UserAuth</remarks>
    Public Shared Function DataDatatoV612(ByVal source As OUTV40.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As OUTV612.Device.CDeviceData

        Dim oDeviceData As New OUTV612.Device.CDeviceData

        'アドレス帳
        oDeviceData.Address = New OUTV612.Device.CAddress
        ' The address book is created even when source.Address is Nothing, so the result never has
        ' a null Address, only an empty one.
        If (Not source.Address Is Nothing) Then
            If (Not source.Address.AbbrCollection Is Nothing) Then
                oDeviceData.Address.AbbrCollection = V40toV612.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        '認証設定データ
        If (Not source.Authentication Is Nothing) Then
            ' Authentication stays Nothing in the result when the source has none.
            oDeviceData.Authentication = New OUTV612.Device.CAuthentication

            ' Passing Nothing as the destination makes ConvertItem allocate and return a new auth
            ' setting.
            oDeviceData.Authentication.AuthSetting = V40toV612.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If Not source.Authentication.UserCollection Is Nothing Then
                oDeviceData.Authentication.UserCollection = V40toV612.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                oDeviceData.Authentication.TrackCollection = V40toV612.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return oDeviceData
    End Function
#End Region

End Class

End Namespace
