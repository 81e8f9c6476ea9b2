' Builds V612 device objects from V51 ones. DevicetoV612 carries over only the device's identity
' fields. DataDatatoV612 assembles the address book and authentication data by delegating each
' part to its own converter: CAbbr, CGroupAbbr and CProgramKey for addresses; CAuthSetting, CUser
' and CTrack for authentication. The app option is passed only to the user converter, and the
' monochrome flag only to the user and card converters. Each source part is converted only when it
' is present.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V51toV612.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V51toV612.Address
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V51toV612
    Public Class CConvertDevice
        ''' <summary>
        ''' V51→V612 変換処理
        ''' </summary>
        ''' <param name="_Device">コンバートオブジェクト</param>
        ''' <returns>V612のCDeviceオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice) As V612.CDevice
            ' Returns a new object holding just the six listed fields. Every other V612 device
            ' member is left as its constructor set it.
            Dim _Device612 As New DataObjectV612.CDevice()

            _Device612.FWVersion = _Device.FWVersion
            _Device612.HostAddress = _Device.HostAddress
            _Device612.MacAddress = _Device.MacAddress
            _Device612.ModelName = _Device.ModelName
            _Device612.SysName = _Device.SysName
            _Device612.SysObjectId = _Device.SysObjectId

            Return _Device612
        End Function

        ''' <summary>
        ''' V51→V612 変換処理
        ''' </summary>
        ''' <param name="_DeviceData">コンバートオブジェクト</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>V612のCDeviceオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V612.Device.CDeviceData

            ' The address container is always created, even when the source has no address data,
            ' so callers never need to create it themselves.
            Dim _DeviceData612 As New V612.Device.CDeviceData()

            ' アドレス帳
            _DeviceData612.Address = New V612.Device.CAddress

            ' アドレス帳　短縮
            If _DeviceData.Address IsNot Nothing Then
                ' Each address collection is converted only when present. A Nothing source
                ' collection leaves the V612 one as the new CAddress initialised it.
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceData612.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' アドレス帳　グループ短縮
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceData612.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' アドレス帳　プログラムキー
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceData612.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' 認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication, unlike Address, is created only when the source has it.
                ' AuthSetting is converted with Nothing as dest, so CAuthSetting.ConvertItem
                ' always builds a fresh setting object here.
                _DeviceData612.Authentication = New V612.Device.CAuthentication()

                ' 認証 認証設定
                _DeviceData612.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                ' 認証 ユーザーリスト
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users receive both the app option and the monochrome flag, while cards
                    ' receive only the flag. Both collections are converted only when present in
                    ' the source.
                    _DeviceData612.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                ' 認証 認証カードリスト
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceData612.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceData612
        End Function

    End Class
End Namespace
