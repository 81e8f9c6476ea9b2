' Converts one device's data from V40 to V5211 objects. Devicetov5211 copies the device's
' identifying fields into a new V5211 CDevice. DataDatatov5211 converts the device contents,
' passing the address book to CAbbr.CreateCollection and the authentication parts to CAuthSetting,
' CUser and CTrack. Each branch is skipped when its V40 part is Nothing, which leaves the matching
' V5211 part as the new object holds it.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V40tov5211.Address
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V40tov5211.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Namespace V40tov5211
    Public Class CConvertDevice
#Region "独自クラス"
        ''' <summary>
        ''' Device()変換
        ''' </summary>
        ''' <param name="_Device">Unity V4　Device()　オブジェクト</param>
        ''' <returns>V5211　Device()　オブジェクト</returns>
        Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            ' Only these six identity fields are copied, and the result is a new object separate
            ' from the source.
            Dim _destDevice As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            '台数　デバイス情報
            _destDevice.FWVersion = _Device.FWVersion
            _destDevice.HostAddress = _Device.HostAddress
            _destDevice.MacAddress = _Device.MacAddress
            _destDevice.ModelName = _Device.ModelName
            _destDevice.SysName = _Device.SysName
            _destDevice.SysObjectId = _Device.SysObjectId
            Return _destDevice

        End Function

        ''' <summary>
        ''' Device中身のデータ変換
        ''' </summary>
        ''' <param name="source">機能削減対応デバイスの従来情報 Unity V4 - [deviceData]オブジェクト </param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>V5211 Device中身のデータ</returns>
        Public Shared Function DataDatatov5211(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

            Dim _destData As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData
            '連想配列
            _destData.Address = New V5211.Device.CAddress
            ' Address is always created, even when the source has none. AbbrCollection is filled
            ' only when both source.Address and its AbbrCollection exist. CreateCollection builds
            ' a fresh collection; MoveCollection, which updates an existing one, is not used here.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                '連想配列
                _destData.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            'ユーザー認証
            If Not source.Authentication Is Nothing Then
                '認証
                _destData.Authentication = New V5211.Device.CAuthentication()
                ' The Authentication object above is created only when the source has one;
                ' otherwise the result's Authentication is left at its default.
                _destData.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                '連想配列
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user conversion receives oAppOption; the address and track
                    ' conversions do not take it.
                    _destData.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ' The track list, like the user list, is converted only when the source holds one,
                ' so a missing list leaves the new Authentication's property as created.
                If Not source.Authentication.TrackCollection Is Nothing Then
                    _destData.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If


            Return _destData

        End Function
#End Region
    End Class

End Namespace
