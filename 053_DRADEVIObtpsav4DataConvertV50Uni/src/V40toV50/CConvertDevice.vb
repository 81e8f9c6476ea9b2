' Converts a V40 device record and its per-device data into the V50 object model. DeviceToV50
' copies the identity fields one to one. DataDataToV50 builds a new V50 data object and passes
' each nested part to a converter in the Address and UserAuth namespaces: abbreviations, the
' authentication setting, users and tracks. The caller's app option reaches only the user
' collection converter. Both methods return V50 objects they create themselves.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.Common

Namespace V40toV50
    ''' <summary>
    ''' 引き継ぎデータ変換用の処理
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Device
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            ' A new V50 object is filled field by field. _Device must not be Nothing, or the first
            ' read throws.
            Dim RetVal As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            '''''コピー・・・
            RetVal.FWVersion = _Device.FWVersion            'Single                              機器のソフトバージョン
            RetVal.HostAddress = _Device.HostAddress        'String                              機器のIPアドレス
            RetVal.MacAddress = _Device.MacAddress          'String                              機器のMacアドレス
            RetVal.ModelName = _Device.ModelName            'String                              機器のモデル名
            RetVal.SysName = _Device.SysName                'String                              機器のシステム名
            RetVal.SysObjectId = _Device.SysObjectId        'String                              機器のSysObjectID
            Return RetVal
        End Function

        ''' <summary>
        ''' DataData
        ''' </summary>
        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            ' dest.Address is always created, so callers get a non-null Address even when the
            ' source has none. Authentication, by contrast, stays Nothing unless the source
            ' carries one.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            '''''コピー・・・
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAddress

            If Not (source.Address Is Nothing) Then
                If Not (source.Address.AbbrCollection Is Nothing) Then
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            If Not (source.Authentication Is Nothing) Then
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAuthentication
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create the V50 setting.
                ' ConvertItem reads the V40 AuthSetting without a null check, so that member must
                ' be present whenever Authentication is.
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ' A Nothing user or track collection is skipped, and the matching V50 member keeps
                ' whatever the new CAuthentication gave it.
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function

    End Class
End Namespace
