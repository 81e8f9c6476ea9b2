' Exposes v3.1 to v3.0 conversion of user information collections, single users, user parameter
' settings and type and size counters by forwarding each call unchanged to the matching method of
' the shared V31toV30 UserAuth.CUser converter. The class holds no state and adds no mapping or
' filtering, so the conversion rules live entirely in that shared converter, and these signatures
' must stay in step with it.
Imports v3O30Dev = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v3C30Com = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30
Imports v3O31Dev = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports v4O50Dev = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports v4O50Com = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV50.Common
Imports [Const] = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CConst

Namespace V31toV30.UserAuth
Public Class CUser

    ''' <summary>
    ''' ユーザー情報コレクションのオブジェクト作成
    ''' </summary>
    ''' <param name="sourceList">ユーザー情報コレクション</param>
    ''' <returns>弊インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3O31Dev.UserAuth.CUserInfoCollection) As v3O30Dev.UserAuth.CUserInfoCollection

        ' The collection is created entirely by the shared converter, and sourceList is passed on
        ' without checks.
        Return v3C30Com.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' an_argument指定数分コレクション情報を移動する。
    ''' </summary>
    ''' <param name="sourceList">ユーザー情報コレクション</param>
    ''' <param name="destList">ユーザー情報コレクション</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <returns>情報を移動した数を返す</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v3O31Dev.UserAuth.CUserInfoCollection, ByRef destList As v3O30Dev.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' destList stays ByRef, and the moved count is returned exactly as the shared converter
        ' computes it, including its handling of intStartIndex.
        Return v3C30Com.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ユーザー情報の項目をコピー
    ''' </summary>
    ''' <param name="source">ユーザー情報</param>
    ''' <param name="dest">ユーザー情報</param>
    ''' <returns>弊インスタンス</returns>
    Public Shared Function ConvertItem(ByVal source As v3O31Dev.UserAuth.CUserInfo, ByVal dest As v3O30Dev.UserAuth.CUserInfo) As v3O30Dev.UserAuth.CUserInfo

        ' dest is ByVal here, so if the shared converter replaces it, the caller sees the new
        ' instance only through the return value.
        Return v3C30Com.UserAuth.CUser.ConvertItem(source,dest)
    End Function

    ''' <summary>
    ''' ユーザーパラメータ使用状態設定をコピー
    ''' </summary>
    ''' <param name="source">ユーザーパラメータ使用状態設定</param>
    ''' <param name="dest">ユーザーパラメータ使用状態設定</param>
    ''' <returns>弊インスタンス</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v3O31Dev.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v3O30Dev.UserAuth.Parameter.CAuthUserSetting) _
                                                                As v3O30Dev.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, which lets a new instance assigned by the shared converter flow back into
        ' the caller's variable.
        Return v3C30Com.UserAuth.CUser.ConvertAuthUserSetting(source,dest)
    End Function

    ''' <summary>
    ''' 目次種類別カウンター情報をコピー
    ''' </summary>
    ''' <param name="source">目次種類別カウンター情報</param>
    ''' <param name="dest">目次種類別カウンター情報</param>
    ''' <returns>弊インスタンス</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As v3O31Dev.UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As v3O30Dev.UserAuth.Parameter.CTypeCounter) _
                                             As v3O30Dev.UserAuth.Parameter.CTypeCounter

        ' This is forwarded with the same ByRef dest contract as the user parameter setting.
        Return v3C30Com.UserAuth.CUser.ConvertTypeCounter(source,dest)
    End Function

    ''' <summary>
    ''' 目次サイズ別カウンター情報をコピー
    ''' </summary>
    ''' <param name="source">目次サイズ別カウンター情報</param>
    ''' <param name="dest">目次サイズ別カウンター情報</param>
    ''' <returns>弊インスタンス</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As v3O31Dev.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v3O30Dev.UserAuth.Parameter.CSizeCounter) _
                                              As v3O30Dev.UserAuth.Parameter.CSizeCounter

        ' The size counter copy is done by the shared converter, and its result is returned
        ' directly.
        Return v3C30Com.UserAuth.CUser.ConvertSizeCounter(source,dest)
    End Function

End Class
End Namespace
