' Entry points that turn V31 device objects into V72 ones. DevicetoV72 copies six identifying
' fields into a new CDevice. DataDatatoV72 builds a CDeviceData and hands the address book to the
' Address converter and the authentication parts to the UserAuth converters. No other member of
' the result is set here.
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Common

Namespace V31toV72
    Public Class CConvertDevice

        Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice

            ' A Nothing _Device raises NullReferenceException, and no other CDevice member is set
            ' beyond these six.
            Dim destDevice As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice = _
                    New DRADEVIO.bt.psa.v4.DataObjectV72.CDevice With {.FWVersion = _Device.FWVersion, _
                                                                            .HostAddress = _Device.HostAddress, _
                                                                            .MacAddress = _Device.MacAddress, _
                                                                            .ModelName = _Device.ModelName, _
                                                                            .SysName = _Device.SysName, _
                                                                            .SysObjectId = _Device.SysObjectId}

            Return (destDevice)

        End Function

        ''' <summary>
        ''' データ内容をV72クラスに変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="oAppOption">基盤　コードコンバート用定義情報</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV72(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData

            Dim destDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData

            '-----------------------------------------------
            'ADD START 2010/06/25 P-0107＊
            'なしアドレス帳は移行しない
            '-----------------------------------------------
            destDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAddress()
            ' Address is always created, even when the source has none, so callers always get a
            ' non-null Address. AbbrCollection is replaced only when the source has one; otherwise
            ' it keeps whatever the CAddress constructor sets.
            If (source.Address IsNot Nothing) AndAlso _
               (source.Address.AbbrCollection IsNot Nothing) Then
                destDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

            End If
            '-----------------------------------------------
            'ADD END 2010/06/25 P-0107＊
            '-----------------------------------------------

            '認証設定
            If (source.Authentication IsNot Nothing) Then
                ' Authentication is created only when the source has one. Otherwise the result's
                ' Authentication is left as the CDeviceData constructor set it.
                destDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAuthentication()
                ' AuthSetting is converted with Nothing as the target and without checking that
                ' the source AuthSetting exists, unlike the two collections below, which are
                ' guarded.
                destDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is passed on only to the user conversion, and nothing else in
                    ' this method uses it.
                    destDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    destDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV72.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return (destDeviceData)

        End Function

    End Class
End Namespace
