' Converts v3 device records into the v4 DataObjectV50 types. DeviceToV50 copies the device
' identity and address fields into a new object. DataDataToV50 rebuilds only the authentication
' section by handing its settings, users and tracks to the V30toV50 UserAuth converters. A missing
' Authentication, user collection or track collection leaves the matching destination member at
' its default.
Namespace V30toV50
    Public Class CConvertDevice
#Region " Public Method "
        ''' <summary>
        ''' 入力される旧バージョンのデバイス情報を最新版に変換します。
        ''' </summary>
        ''' <param name="_Device">デバイス情報</param>
        ''' <returns>最新クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50(ByVal _Device As bt.psa.v3.DataObjectV30.CDevice) As bt.psa.v4.DataObjectV50.CDevice
            ' Always returns a new object. _Device must not be Nothing, because its fields are
            ' read without a check.
            Dim oDevice As New bt.psa.v4.DataObjectV50.CDevice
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
        ''' データクラスを最新バージョンに変換して返します
        ''' </summary>
        ''' <param name="source">元となるデータクラス</param>
        ''' <returns>変換されたデバイスデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal source As bt.psa.v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV50.Device.CDeviceData
            ' A Nothing Authentication in the source leaves dest.Authentication unset, so the
            ' returned object carries no authentication data.
            Dim dest As New bt.psa.v4.DataObjectV50.Device.CDeviceData

            '認証設定
            If Not (source.Authentication Is Nothing) Then
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAuthentication
                ' Nothing is passed as the destination, so the settings converter creates the
                ' target object itself.
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    ' The app option goes only to the user conversion. There it decides whether an
                    ' enabled function becomes a colour or a black-only mode.
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    ' Track conversion takes no option, because its colour modes come from the v3
                    ' print and send flags.
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function
#End Region
    End Class
End Namespace
