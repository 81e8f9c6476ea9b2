' Exposes the V4.1 to V3.0 conversion of authentication settings and of Active Directory domain
' info. Each call passes its arguments unchanged to the same-named method of
' UnityToUnity.V41toV30.UserAuth.CAuthSetting and returns what that method gives back.
Imports DRADEVIO.bt.psa.v4.DataConvertV41

Namespace V41toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定アイテムの変換を行う。
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' dest is ByRef and is handed on as is, so the caller's variable can be replaced only
            ' if the called method also takes it ByRef. Use the returned object as the converted
            ' item.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ドメイン情報コレクション変換処理
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
