' Converts V345 user-authentication settings and Active Directory domain info to V41. Each call
' forwards to the same-named CAuthSetting method in the DataConvertV41 UnityToUnity V345toV41
' namespace, and the results are returned unchanged.
Namespace V345toV41.UserAuth
    ''' <summary>
    ''' ユーザー認証設定を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定の内容を新しい設定クラスに変換する
        ''' </summary>
        ''' <param name="source">ユーザー認証比較元設定</param>
        ''' <param name="dest">ユーザー認証変換先設定</param>
        ''' <returns>ユーザー認証変換先設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

            ' dest is ByRef. A replacement assigned by the target reaches the caller only if the
            ' target also takes dest by reference.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Active Directoryドメイン情報コレクションを変換する
        ''' </summary>
        ''' <param name="source">変換元ドメイン情報リスト</param>
        ''' <returns>変換後ドメイン情報リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This class has only one ConvertList: V345 domain info goes in and V41 domain info
            ' comes out, with no dest.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class

End Namespace
