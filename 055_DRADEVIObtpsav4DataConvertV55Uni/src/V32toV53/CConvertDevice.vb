' Converts V3.2 device objects into their V5.3 counterparts. DevicetoV53 copies the device
' identity fields one by one. DataDatatoV53 builds the V5.3 device data and hands the
' address-book, authentication-setting, user and track parts to the converters under
' V32toV53.Address and V32toV53.UserAuth. A nested part is converted only when the source holds
' it, except the V5.3 address container, which is always created.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV53
    ''' <summary>
    ''' Device情報の変換(V3.2 -> V5.3) Unit to Unit
    ''' </summary>
    Public Class CConvertDevice

        ' V3.2（ユニファイド） Module種別.機器 → V5.0 以降 旧Module種別.機器
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            ' Device情報(V5.3)
            Dim objDst As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            ' ファームウェアバージョン
            objDst.FWVersion = _Device.FWVersion
            ' IPアドレス
            objDst.HostAddress = _Device.HostAddress
            ' MACアドレス
            objDst.MacAddress = _Device.MacAddress
            ' 機種
            objDst.ModelName = _Device.ModelName
            ' デバイス名
            objDst.SysName = _Device.SysName
            ' SNMPオブジェクトID
            objDst.SysObjectId = _Device.SysObjectId

            ' Only the six fields above are taken from the source; anything else on the new V5.3
            ' object is left as it was created.
            Return objDst

        End Function

        ''' <summary>
        ''' source must not be Nothing, because its members are read without a check; oAppOption is
        ''' used only by the user-list conversion.
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            ' Device情報(V5.3)
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            ' アドレス帳
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress
            ' dest.Address already exists at this point, so a source without an address book still
            ' yields an empty, non-null V5.3 address part.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' ユーザー認証・部門管理
            If Not source.Authentication Is Nothing Then
                ' 認証
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication
                '共通設定
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' ユーザーリスト
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                ' 部門リスト
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            ' dest.Authentication stays Nothing when the source has no authentication part, and
            ' the user and track lists stay unset when their source lists are Nothing.
            Return dest

        End Function

    End Class
End Namespace
