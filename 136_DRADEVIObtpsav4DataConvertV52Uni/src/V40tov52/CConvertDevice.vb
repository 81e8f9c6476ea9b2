' Builds new v52 device objects from v40 ones. Devicetov52 copies the identifying fields of a
' device one to one. DataDatatov52 always creates a v52 data object with an Address, converting
' its abbreviation list only when the source has one. When the source has authentication data, it
' hands the auth settings, users and tracks to the UserAuth converters, and only the user
' conversion receives the application options. When the source has no authentication,
' Authentication stays Nothing on the result.
Option Strict On


Namespace V40tov52
    ''' <summary>
    ''' デバイスのデータをv40（インターフェースはV2）→v52変換するクラスです。
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報の変換を行ないます
        ''' </summary>
        ''' <param name="_Device">v40.interfaceV2</param>
        ''' <returns>v52, interfaceV2</returns>
        Public Shared Function Devicetov52(ByVal _Device As DataObjectV40.CDevice) As v4.DataObjectV52.CDevice
            ' _Device is read without a check, so it must not be Nothing.
            Dim objDevice As New v4.DataObjectV52.CDevice
            With objDevice
                ' Only these six fields are carried over, and every other member of the v52 device
                ' keeps its constructor value.
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objDevice
        End Function

        ''' <summary>
        ''' デバイスデータを変換します
        ''' </summary>
        ''' <param name="source">変換元デバイスデータ</param>
        ''' <returns>変換後デバイスデータ</returns>
        Public Shared Function DataDatatov52(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV52.Device.CDeviceData

            '出力オブジェクト生成
            Dim obj As New v4.DataObjectV52.Device.CDeviceData

            '実際の中身の処理を行なう部分
            '--------------------------------------------------------------
            ' アドレスデータの変換
            '--------------------------------------------------------------
            obj.Address = New DataObjectV52.Device.CAddress
            ' AndAlso stops the AbbrCollection read when Address is Nothing, and in that case the
            ' new Address keeps its default collection.
            If Not IsNothing(source.Address) AndAlso Not IsNothing(source.Address.AbbrCollection) Then
                obj.Address.AbbrCollection = _
                v4.DataConvertV52.UnityToUnity.V40tov52.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '--------------------------------------------------------------
            ' 認証データの変換
            '--------------------------------------------------------------
            If Not IsNothing(source.Authentication) Then
                obj.Authentication = New DataObjectV52.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem allocate the v52 setting, which it
                ' reads without null checks, so source.Authentication.AuthSetting and its nested
                ' sections must be present.
                With obj.Authentication
                    '認証情報設定
                    .AuthSetting = DataConvertV52.UnityToUnity.V40tov52.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    '利用者データ設定
                    If Not IsNothing(source.Authentication.UserCollection) Then
                        ' Only the user conversion gets oAppOption, and the track and abbreviation
                        ' converters take the v40 collection alone.
                        .UserCollection = DataConvertV52.UnityToUnity.V40tov52.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    '部門データ設定
                    If Not IsNothing(source.Authentication.TrackCollection) Then
                        .TrackCollection = DataConvertV52.UnityToUnity.V40tov52.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End With
            End If


            '出力情報の返答
            Return obj

        End Function

    End Class

End Namespace
