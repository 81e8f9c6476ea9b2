' Converts top-level device records from the version 50 data objects to version 66. DevicetoV66
' copies the device identity fields onto a new object. DataDatatoV66 assembles the device data by
' handing each address collection and each authentication part to its converter in the Address and
' UserAuth namespaces, skipping any collection or authentication block the source lacks. The
' application option and monochrome flag are only passed through to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.UserAuth

Namespace V50toV66
    ''' <summary>
    ''' [クラスの説明] 
    '''	DataObjectV50からDataObjectV66へデータ変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "メンバー関数 公開"
        ''' <summary>
        ''' [メソッドの説明] 
        '''　　CDevice設定の変換
        ''' [備考]
        '''  1．このメソッドでは、source(Object Version 50)からtarget(Object Version 66)へ変換し、返します。
        ''' </summary>
        ''' <param name="_Device">デバイス設定（ObjectVersion50）</param>
        ''' <returns>
        ''' デバイス設定（ObjectVersion66）
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV50.CDevice) As DataObjectV66.CDevice
            ' Returns a new object on every call; the six identity fields are copied unchanged and
            ' nothing else is set.
            Dim _DeviceV66 As New DataObjectV66.CDevice
            With _DeviceV66
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _DeviceV66
        End Function
#End Region

#Region "メンバー関数 公開"
        ''' <summary>
        ''' [メソッドの説明] 
        '''　　CDeviceData設定の変換
        ''' [備考]
        '''  1．このメソッドでは、source(Object Version 50)からtarget(Object Version 66)へ変換し、返します。
        ''' </summary>
        ''' <param name="_DeviceData">デバイス設定（ObjectVersion50)</param>
        ''' <param name="oAppOption">アプリオプション</param>
        ''' <param name="IsMonochrome">モノクロモデルかを確認</param>
        ''' <returns>
        ''' デバイス設定（ObjectVersion66)
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
            Dim _DeviceDataV66 As New DataObjectV66.Device.CDeviceData
            ' Address is always created, even when the source has none, so the result's Address is
            ' never Nothing. Each of its three collections is filled only when the matching source
            ' collection exists; otherwise it keeps whatever the new CAddress holds.
            _DeviceDataV66.Address = New DataObjectV66.Device.CAddress
            If IsNothing(_DeviceData.Address) = False Then
                If IsNothing(_DeviceData.Address.AbbrCollection) = False Then
                    _DeviceDataV66.Address.AbbrCollection = DataConvertV66.UnityToUnity.V50toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If IsNothing(_DeviceData.Address.GroupAbbrCollection) = False Then
                    _DeviceDataV66.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V50toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If IsNothing(_DeviceData.Address.ProgramKeyCollection) = False Then
                    _DeviceDataV66.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V50toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If IsNothing(_DeviceData.Authentication) = False Then
                ' Unlike Address, Authentication is assigned only when the source has one.
                ' AuthSetting is converted with a Nothing dest, so CAuthSetting.ConvertItem
                ' creates a fresh object. The source AuthSetting is not checked here and must be
                ' present, because that method reads its members.
                _DeviceDataV66.Authentication = New DataObjectV66.Device.CAuthentication
                _DeviceDataV66.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If IsNothing(_DeviceData.Authentication.UserCollection) = False Then
                    _DeviceDataV66.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If IsNothing(_DeviceData.Authentication.TrackCollection) = False Then
                    _DeviceDataV66.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDataV66
        End Function


#End Region


    End Class
End Namespace
