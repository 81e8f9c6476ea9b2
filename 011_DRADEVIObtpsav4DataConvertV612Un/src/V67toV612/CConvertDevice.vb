' Builds V612 device objects. DevicetoV612 makes a fresh device that carries over six identity
' fields from the one it is given. DataDatatoV612 builds a new V612 device data object and
' converts only two areas: the address book collections, and the authentication setting, users and
' track IDs. Each of these is handed to a converter in UnityToUnity.V67toV612, and any other part
' of the source is not converted.
Namespace V67toV612

    Public Class CConvertDevice

        ''' <summary>
        ''' DeviceエンティティをV612へ変換
        ''' </summary>
        ''' <param name="_Device">V612.DRADEVIO.bt.psa.v4.DataObjectV612.CDevice</param>
        ''' <returns>V612.DRADEVIO.bt.psa.v4.DataObjectV612.CDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice

            ' The result is a new instance, and only these six fields carry over to it from
            ' _Device.
            Dim newDevice As New DRADEVIO.bt.psa.v4.DataObjectV612.CDevice
            With newDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return newDevice

        End Function

        ''' <summary>
        ''' DeviceDataをV67からV612へ変換
        ''' DeviceData変換内で利用しているもの　に記載のないデータは変換しない
        ''' </summary>
        ''' <param name="_DeviceData">V67.DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData</param>
        ''' <returns>V612.DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData</returns>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData

            '出力するクラス変換
            Dim newDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData

            '住所録関連
            'DeviceDataの変換内で使われているCMethodのみ変換
            newDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CAddress
            ' Address is always created, even when the source has none, so the result never has a
            ' Nothing Address. Each collection is converted only when its source is present;
            ' otherwise it keeps the new object's default.
            With newDeviceData.Address
                If Not _DeviceData.Address Is Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .AbbrCollection = UnityToUnity.V67toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .GroupAbbrCollection = UnityToUnity.V67toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .ProgramKeyCollection = UnityToUnity.V67toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
            End With

            'ユーザー関連
            '認証基本設定（ユーザ、部署の共通）
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one, so it
                ' can be Nothing in the result.
                newDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CAuthentication

                'ユーザー(UserSelect対応)
                Dim IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the ByRef dest, so ConvertItem creates the setting and only
                ' its return value is used. _AppOption is read here, so it must be set whenever
                ' the source has Authentication. Its flag decides how a UserSelect track type is
                ' mapped.
                newDeviceData.Authentication.AuthSetting = UnityToUnity.V67toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                'ユーザーリスト
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user converter receives both the AppOption and the monochrome flag,
                    ' while the track converter below receives only the monochrome flag.
                    newDeviceData.Authentication.UserCollection = UnityToUnity.V67toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'TrackID
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    newDeviceData.Authentication.TrackCollection = UnityToUnity.V67toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return newDeviceData
        End Function
    End Class

End Namespace
