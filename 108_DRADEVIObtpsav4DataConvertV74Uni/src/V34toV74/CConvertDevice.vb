' Entry points that turn a v34 device and its data into the v74 model. DevicetoV74 copies the
' device identity fields. DataDatatoV74 builds new v74 device data and converts the address-book
' entries through CAbbr.CreateCollection. When authentication data is present, it also converts
' the authentication settings, local users and card IDs with the UserAuth converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V34toV74.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V34toV74.Address
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V34toV74
Public Class CConvertDevice
    Public Shared Function DevicetoV74(ByVal _Device As V34.CDevice) As V74.CDevice
        Dim obj2 As New V74.CDevice
        '物理デバイス情報  '必須'
        With obj2
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return obj2
    End Function

    Public Shared Function DataDatatoV74(ByVal source As V34.Device.CDeviceData, ByVal oAppOption As CAppOption) As V74.Device.CDeviceData
        Dim dest As V74.Device.CDeviceData

        '追加インスタンス
        dest = New V74.Device.CDeviceData
        '1. アドレス帳情報  '任意'
        dest.Address = New V74.Device.CAddress
        ' Address is always created, but AbbrCollection is set only when the source has one.
        ' Otherwise it keeps whatever a new CAddress holds.
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        '2. ユーザー認証機能　（管理者・ユーザー情報）   '任意'
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New V74.Device.CAuthentication
            '2-1 認証機能設定(情報)  '任意'
            dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            '2-2. ローカルユーザー情報   '任意'
            If Not source.Authentication.UserCollection Is Nothing Then
                ' oAppOption is used only for the user conversion.
                dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            '2-3. カードID情報 '任意'
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return dest
    End Function
End Class
End Namespace
