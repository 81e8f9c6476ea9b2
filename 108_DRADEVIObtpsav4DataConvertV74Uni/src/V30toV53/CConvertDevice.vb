' Builds V53 device objects from V30 ones. DevicetoV53 copies a device's identifying fields into a
' new V53 device. DataDatatoV53 creates V53 device data and hands each V30 section that is present
' to its converter: address abbreviations to CAbbr, and authentication to CAuthSetting, CUser and
' CTrack. The address container is always created; absent sections are left at the new objects'
' defaults.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V30toV53
    Public Class CConvertDevice
        ''' <summary>デバイス情報の変換(V30→V53)</summary>
        ''' <param name="_Device">元になるデバイスデータ(V30)</param>
        ''' <returns>変換したデバイスデータ(V53)</returns>
        Public Shared Function DevicetoV53( _
                       ByVal _Device As DataObjectV30.CDevice) As DataObjectV53.CDevice
            'このメソッドはデバイスの新規追加時にのみ呼び出されます。
            '新規デバイスデータオブジェクトの作成
            Dim NewDevice As New DataObjectV53.CDevice

            '基本設定パラメータのコピー
            NewDevice.FWVersion = _Device.FWVersion
            ' The six identifying fields are assigned unchanged; all other V53 device fields keep
            ' the values the constructor gave them.
            NewDevice.HostAddress = _Device.HostAddress
            NewDevice.MacAddress = _Device.MacAddress
            NewDevice.ModelName = _Device.ModelName
            NewDevice.SysName = _Device.SysName
            NewDevice.SysObjectId = _Device.SysObjectId

            Return NewDevice
        End Function

        ''' <summary>デバイスデータの変換</summary>
        ''' <param name="source">設定元</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>DeviceData</returns>
        Public Shared Function DataDatatoV53( _
                        ByVal source As DataObjectV30.Device.CDeviceData, _
                        ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                        ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            'このメソッドはASAPデータの編集画面表示時にのみ呼び出されます。
            '新規デバイスデータオブジェクトの作成
            Dim NewData As New DataObjectV53.Device.CDeviceData

            ' Because this is created unconditionally, the returned data always has an Address,
            ' even when the source address or its abbreviation list is Nothing.
            NewData.Address = New DataObjectV53.Device.CAddress
            'アドレス帳設定キャビネット
            If (Not source.Address Is Nothing AndAlso _
                                      Not source.Address.AbbrCollection Is Nothing) Then

                NewData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

            End If

            '認証設定キャビネット
            If (Not source.Authentication Is Nothing) Then
                ' Authentication exists in the result only when the source has it; otherwise the
                ' new CDeviceData keeps its own value.
                NewData.Authentication = New DataObjectV53.Device.CAuthentication

                ' Nothing as dest makes ConvertItem create the setting.
                ' source.Authentication.AuthSetting is not checked here and must not be Nothing.
                ' IsMonochrome matters only for this conversion.
                NewData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                ' oAppOption is passed only to the user conversion. When the user or track
                ' collection is Nothing, the new CAuthentication's own value stays.
                If (Not source.Authentication.UserCollection Is Nothing) Then
                    'ユーザ設定の変換(V30→V53)
                    NewData.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                                                    source.Authentication.UserCollection, oAppOption)

                End If

                'トラック設定の変換(V30→V53)
                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    NewData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _
                                                    source.Authentication.TrackCollection)

                End If
            End If

            Return NewData

        End Function

    End Class
End Namespace
