' Converts user-authentication settings and Active Directory domain info from V53 to V2. Each
' object passes through the V53-to-V30, V30-to-V23 and V23-to-V20 CAuthSetting converters in turn.
' Only the final stage sees the caller's destination. The V30 and V23 intermediate objects exist
' only for the duration of one call.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Namespace V53toV20.UserAuth

    ''' <summary>
    ''' User認証(データクラス)設定
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' User認証(データクラス)設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <param name="IsNeedTrack">True:集計情報利用、False集計情報を利用しない(変換も行わない)</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting _
                                           , ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim _source As DataObjectV53.Device.UserAuth.CAuthSetting = source
            ' Starts as Nothing, so the first stage is given no existing V30 object to fill.
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim _v23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            ' IsNeedTrack is forwarded only to this first stage. The later stages receive no flag
            ' and work with whatever the V30 result holds.
            _v30 = V53toV30.UserAuth.CAuthSetting.ConvertItem(_source, _v30, IsNeedTrack)
            _v23 = Nothing
            ' The V30-to-V23 result feeds the final stage directly, together with the caller's
            ' dest. The returned object is the converted V2 setting.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(_v30, _v23), dest)
        End Function

        ''' <summary>
        ''' User認証(データクラス)[Active Directoryドメイン情報]設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Uses the same three-stage chain with no destination objects; each stage's return
            ' value is the next stage's input.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(V53toV30.UserAuth.CAuthSetting.ConvertList(source)))
        End Function

    End Class

End Namespace
