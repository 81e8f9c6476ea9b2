Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V32toV30.UserAuth
    ''' <summary>
    ''' ユーザー情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報リストを作る
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            '戻り値のリストを確保する
            Dim returnValue As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection()

            'copyする------------------------------------------------------------------------------
            For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                'copyしてリストに追加
                returnValue.Add(ConvertItem(item, Nothing))
            Next

            ' An empty source gives an empty list, and items keep the source order. Each item is
            ' converted with no existing target, so ConvertItem alone decides which object is
            ' added.
            Return returnValue

        End Function

        ''' <summary>
        ''' ユーザー情報リスト（source）の各アイテムをユーザー情報リスト（dest）に移し替える
        ''' </summary>
        ''' <param name="sourceList">移し替え元のユーザー情報リスト</param>
        ''' <param name="destList">移し替え先のユーザー情報リスト</param>
        ''' <param name="intStartIndex">移し替える開始インデックス（目的リスト側）</param>
        ''' <returns>移し替え完了後の移し替え先最終インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' 移し替える。
            Return UnityToUnity.V31toV30.UserAuth.CUser.MoveCollection(UnityToUnity.V32toV31.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー情報クラスのインスタンス（source）の各プロパティをユーザー情報クラスのインスタンス（dest）に移し替える
        ''' </summary>
        ''' <param name="source">移し替え元のユーザー情報</param>
        ''' <param name="dest">移し替え先のユーザー情報</param>
        ''' <returns>移し替え先のユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' ユーザー情報セクションの変換
            ' The V32-to-V31 converter does all the field mapping. This class adds no mapping of
            ' its own, so changes to user fields belong in that converter.
            Return UnityToUnity.V31toV30.UserAuth.CUser.ConvertItem(UnityToUnity.V32toV31.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ユーザー認証設定用パラメータをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' ローカル認証用ユーザー情報
            ' The local-auth user settings are mapped by the V32-to-V31 converter. Only the
            ' declared types differ here.
            Return UnityToUnity.V31toV30.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V32toV31.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' TypeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' TypeCounter conversion goes through the same V32-to-V31 path as the user info. This
            ' class holds no counter mapping.
            Return UnityToUnity.V31toV30.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V32toV31.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' SizeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' SizeCounter conversion goes through the same V32-to-V31 path as the user info. This
            ' class holds no counter mapping.
            Return UnityToUnity.V31toV30.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V32toV31.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

        End Function

    End Class

End Namespace
