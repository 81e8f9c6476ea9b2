' Converts V30 device data into new V61 objects, leaving the source unchanged. DevicetoV61 copies
' the identity fields one by one. DataDatatoV61 builds a new destination and fills its Address and
' Authentication parts by calling the per-area converters: Address.CAbbr, UserAuth.CAuthSetting,
' CUser and CTrack. Both functions are Shared and keep no state, so they can be called in any
' order.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth

Namespace V30toV61
    ''' <summary>
    ''' メンテナンス情報データクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "本体情報用"
        ''' <summary>
        ''' 本体情報共通クラスを変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DevicetoV61(ByVal _Device As v3.DataObjectV30.CDevice) As v4.DataObjectV61.CDevice

            ' A fresh V61 object is always returned; the string fields are assigned straight
            ' across with no conversion.
            Dim _DatatoV61 As New v4.DataObjectV61.CDevice()
            'バージョン情報を代入
            _DatatoV61.FWVersion = _Device.FWVersion
            _DatatoV61.HostAddress = _Device.HostAddress
            _DatatoV61.MacAddress = _Device.MacAddress
            _DatatoV61.ModelName = _Device.ModelName
            _DatatoV61.SysName = _Device.SysName
            _DatatoV61.SysObjectId = _Device.SysObjectId
            Return _DatatoV61
        End Function
#End Region

        ''' <summary>
        ''' "BackupData"チェックされている項目の"AuthInfo"クラスを変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>"dest"</returns>
        ''' <remarks>本体情報</remarks>
        Public Overloads Shared Function DataDatatoV61(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV61.Device.CDeviceData
            Dim dest As New v4.DataObjectV61.Device.CDeviceData()

            '-------------------------------------------------------------------------
            ' ⅠAddress種別について
            '    1. Buildの情報に従い、変換を行います。
            '-------------------------------------------------------------------------
            ' Address関連情報のコピー
            dest.Address = New DataObjectV61.Device.CAddress()
            ' dest.Address is always created, even when the source has no address. Callers can
            ' rely on it not being Nothing, while AbbrCollection keeps its default until a source
            ' collection exists.
            If (Not (source.Address) Is Nothing) Then
                If (Not (source.Address.AbbrCollection) Is Nothing) Then
                    dest.Address.AbbrCollection = UnityToUnity.V30toV61.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Device関連情報のコピー
            If (Not (source.Authentication) Is Nothing) Then
                ' Authentication is created only when the source has it, so dest.Authentication
                ' stays at its default otherwise. AuthSetting is converted with Nothing as dest,
                ' so ConvertItem allocates the target itself.
                dest.Authentication = New v4.DataObjectV61.Device.CAuthentication()
                '-------------------------------------------------------------------------
                '   ・UserCollection及びTrackCollectionは共に1000件のため、
                '     負荷を考慮してDLLを分割します。
                '     CreateCollectionで要素のNewも実施するため、事前にNewは実施しないでください。
                '-------------------------------------------------------------------------
                dest.Authentication.AuthSetting = UnityToUnity.V30toV61.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                ' Users and tracks are converted only when their source collections exist. Only
                ' the user conversion receives oAppOption.
                If (Not (source.Authentication.UserCollection) Is Nothing) Then
                    dest.Authentication.UserCollection = UnityToUnity.V30toV61.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not (source.Authentication.TrackCollection) Is Nothing) Then
                    dest.Authentication.TrackCollection = UnityToUnity.V30toV61.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            ' dest is a new instance, so the caller gets no reference back into the V30 source
            ' object graph.
            Return dest
        End Function

    End Class
End Namespace
