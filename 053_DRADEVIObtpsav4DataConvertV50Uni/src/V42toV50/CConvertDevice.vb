' Converts a device's identity and its saved data from the V42 object model to V50. DeviceToV50
' copies the identifying fields of a device. DataDataToV50 builds a new V50 data object and hands
' the address book and authentication sections, one at a time, to the converters in the Address
' and UserAuth namespaces. Any section that is Nothing in the source is skipped, so that part
' keeps whatever the new V50 object holds for it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V42toV50
    Public Class CConvertDevice

        ''' <summary>
        ''' データ判定・移行　V42→V50
        ''' </summary>
        ''' <param name="_Device">V42Object</param>
        ''' <returns>New V50Object</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50(ByVal _Device As DataObjectV42.CDevice) As DataObjectV50.CDevice
            ' Only the six identity fields below are carried over; every other V50 property keeps
            ' the value the new object starts with.
            Dim retDevice As New DataObjectV50.CDevice()

            With retDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return retDevice
        End Function

        ''' <summary>
        ''' データ判定・移行　V42→V50
        ''' </summary>
        ''' <param name="_DeviceData">Object</param>
        ''' <param name="oAppOption">CAppOption</param>
        ''' <returns>New Object</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, ByVal oAppOption As CAppOption) As DataObjectV50.Device.CDeviceData
            Dim retSavedata As New DataObjectV50.Device.CDeviceData

            ' The address container is created before the null check, so the result always has an
            ' Address even when the source has none. Each of its three collections is converted
            ' only when the source has it.
            retSavedata.Address = New DataObjectV50.Device.CAddress
            '10.アドレス帳データオブジェクト  V42→V50
            If Not _DeviceData.Address Is Nothing Then
                ' 11.1.個別短縮登録（V42→V50）
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    retSavedata.Address.AbbrCollection = DataConvertV50.UnityToUnity.V42toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' 11.2.グループ登録（V42→V50）
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    retSavedata.Address.GroupAbbrCollection = DataConvertV50.UnityToUnity.V42toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' 11.3.プログラムキー登録（V42→V50）
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    retSavedata.Address.ProgramKeyCollection = DataConvertV50.UnityToUnity.V42toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            '12.認証データ　V42→V50
            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the source has it. AuthSetting is converted
                ' with Nothing as the target, so CAuthSetting.ConvertItem always builds a fresh
                ' object. The user and card collections are converted only when present, and only
                ' the user conversion receives oAppOption.
                retSavedata.Authentication = New DataObjectV50.Device.CAuthentication

                ' 12.1,3.認証設定（V42→V50）
                retSavedata.Authentication.AuthSetting = DataConvertV50.UnityToUnity.V42toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                ' 12.5,6.認証ユーザー
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    retSavedata.Authentication.UserCollection = DataConvertV50.UnityToUnity.V42toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                ' 12.8.1.カード認証
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    retSavedata.Authentication.TrackCollection = DataConvertV50.UnityToUnity.V42toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If


            Return retSavedata
        End Function
    End Class
End Namespace
