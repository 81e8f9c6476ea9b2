' Converts v3.2 device objects into their v5.2 counterparts. Devicetov52 copies six identification
' fields one to one. DataDatatov52 rebuilds the device data tree by handing the address book,
' authentication settings, users and tracks to the per-section converters in Address and UserAuth.
' Sections missing from the source stay unset in the result, except the address container, which
' is always created.
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V32tov52.Common

Namespace V32tov52
    ''' <summary> Device情報のデータクラス</summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' v3.2→v5.2の装置情報変換処理
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Devicetov52(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As v4.DataObjectV52.CDevice
            Dim oConvertDevice As New v4.DataObjectV52.CDevice

            With oConvertDevice
                .FWVersion = _Device.FWVersion ' FWバージョン
                .HostAddress = _Device.HostAddress ' アドレス
                .MacAddress = _Device.MacAddress ' MACアドレス
                .ModelName = _Device.ModelName ' モデル名
                .SysName = _Device.SysName ' システム名
                .SysObjectId = _Device.SysObjectId ' 製品コード

            End With
            ' Assigning to the function name sets the return value, so the new object built above
            ' is what the caller receives.
            Devicetov52 = oConvertDevice
        End Function

        Public Shared Function DataDatatov52(ByVal source As v3.DataObjectV32.Device.CDeviceData _
                                         , ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV52.Device.CDeviceData
            Dim dest As New DataObjectV52.Device.CDeviceData

            'アドレス帳設定クラス
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress
            ' The address container is created before this check, so the result always has an
            ' Address even when the source has none. Only the abbreviation list depends on the
            ' source.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = _
                        v4.DataConvertV52.UnityToUnity.V32tov52.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If
            '認証設定クラス
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem allocate a fresh v5.2 setting and
                ' return it.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user conversion receives oAppOption; tracks are converted from the
                    ' source collection alone.
                    dest.Authentication.UserCollection = _
                        v4.DataConvertV52.UnityToUnity.V32tov52.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = _
                        v4.DataConvertV52.UnityToUnity.V32tov52.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function
    End Class
End Namespace
