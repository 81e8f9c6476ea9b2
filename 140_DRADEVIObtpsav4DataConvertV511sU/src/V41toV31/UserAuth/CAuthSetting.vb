' Converts authentication settings and Active Directory domain info from V4.1 to V3.1. Each method
' passes its arguments unchanged to the same-named method of
' UnityToUnity.V41toV31.UserAuth.CAuthSetting and returns its result.
Namespace V41toV31.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定アイテムの変換を行う。
        ''' </summary>
        ''' <param name="source">変換元認証設定</param>
        ''' <param name="dest">変換後認証設定</param>
        ''' <returns>変換後認証設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting) As bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
            ' dest is ByRef and handed on untouched; whether the caller's variable is replaced
            ' depends on the called method, so use the returned object.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ドメイン一覧のコレクションの変換先作成処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>DlomainInfoコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This takes only the source and returns the V3.1 domain info; no destination is
            ' passed in.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
