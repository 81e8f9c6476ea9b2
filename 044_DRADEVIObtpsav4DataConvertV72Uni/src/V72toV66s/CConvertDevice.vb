' Builds V66s device objects from V72 ones. DevicetoV66s copies the identifying properties.
' DataDatatoV66s assembles the per-device data by handing the address book and user authentication
' parts to their own converters. The application options control how authentication data is
' translated, and the monochrome flag reaches only the track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Namespace V72toV66s
    Public Class CConvertDevice
        Public Shared Function DevicetoV66s(ByVal _Device As CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66s.CDevice
            '機器基本情報変換
            Dim oDeviceV66 As New DRADEVIO.bt.psa.v4.DataObjectV66s.CDevice
            With oDeviceV66
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return oDeviceV66
        End Function
        Public Shared Function DataDatatoV66s(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CDeviceData
            '機器ごとデータ変換
            Dim oDD As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CDeviceData
            'アドレス変換
            oDD.Address = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CAddress

            ' The V66s Address object is created even when the source has none, so callers always
            ' get a non-null Address. Each sub-collection is converted only when present and is
            ' otherwise left at the new object's default.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDD.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDD.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDD.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            'ユーザー認証情報変換
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication stays unset when the source has none. Inside this
                ' block AuthSetting is converted unconditionally, so the source AuthSetting must
                ' be present.
                oDD.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CAuthentication

                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem. There it decides
                ' whether a "UserSelect" track type turns into "OnWithUserAuthentication" or
                ' "None".
                Dim bNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as the destination, so ConvertItem always builds a fresh V66s
                ' setting here.
                oDD.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    oDD.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption) 'ユーザー認証
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDD.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome) 'トラック
                End If
            End If
            Return oDD
        End Function
    End Class
End Namespace
