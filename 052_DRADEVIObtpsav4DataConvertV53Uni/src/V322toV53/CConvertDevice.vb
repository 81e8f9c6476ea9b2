' Entry points for moving a v3.2.2 device and its data into V5.3 objects. DevicetoV53 copies the
' device's identity fields. DataDatatoV53 builds the device data by delegating to other
' converters: abbreviations go to Address.CAbbr, the auth setting to UserAuth.CAuthSetting, users
' to UserAuth.CUser with the app options, and card tracks to UserAuth.CTrack with the monochrome
' flag. Each result is a new object, and the source is only read.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V322toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' v3.2.2のデバイス情報をV5.3に変換する
        ''' </summary>
        ''' <param name="_Device">デバイス情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) _
                                                                As DataObjectV53.CDevice
            ' Only these six fields are copied; every other V5.3 device property keeps its
            ' default.
            Dim newValue As New DataObjectV53.CDevice

            newValue.FWVersion = _Device.FWVersion
            newValue.HostAddress = _Device.HostAddress
            newValue.MacAddress = _Device.MacAddress
            newValue.ModelName = _Device.ModelName
            newValue.SysName = _Device.SysName
            newValue.SysObjectId = _Device.SysObjectId

            Return newValue
        End Function

        ''' <summary>
        ''' デバイス内の情報を変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="oAppOption">UCオプション情報クラス</param>
        ''' <param name="IsMonochrome">カラー/モノクロフラグ</param>
        ''' <returns>変換後インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) _
                                        As DataObjectV53.Device.CDeviceData

            Dim newValue As New DataObjectV53.Device.CDeviceData

            ' アドレス帳（略称のみ）
            newValue.Address = New DataObjectV53.Device.CAddress
            ' The address object is always created, so callers get a non-null Address even when
            ' the source has none; only the collection inside depends on the source.
            If (Not (source.Address Is Nothing)) AndAlso _
                (Not (source.Address.AbbrCollection Is Nothing)) Then
                newValue.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' 認証
            '　認証設定が存在した場合にのみインスタンスを生成する
            If Not (source.Authentication Is Nothing) Then
                newValue.Authentication = New DataObjectV53.Device.CAuthentication
                ' Passing Nothing as the ByRef destination makes ConvertItem create and return a
                ' fresh setting.
                newValue.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' ユーザー
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    newValue.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, _
                        oAppOption)
                End If

                ' カードID
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    ' The monochrome flag goes only to the track conversion, while users get the
                    ' app options instead.
                    newValue.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, _
                        IsMonochrome)
                End If
            End If

            Return newValue
        End Function

    End Class
End Namespace
