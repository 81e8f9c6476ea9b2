' Converts V5.2.1 authentication settings to V3.0 in two stages. The V521toV53 converter first
' builds a fresh V5.3 object, since its dest is Nothing, and the V53toV30 converter then writes
' that object into the caller's dest. Each method only chains these two calls, so all field
' mapping happens in those converters.
Namespace V521toV30.UserAuth
    ''' <summary>
    ''' V5.2.1の認証設定をV3.0へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定をコピーする
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' IsNeedTrack is given only to the V5.3-to-V3.0 stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(V521toV53.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsNeedTrack)
        End Function

        ''' <summary>
        ''' ActiveDirectoryドメイン情報を変換する
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(V521toV53.UserAuth.CAuthSetting.ConvertList(source))
        End Function

    End Class
End Namespace
