' Converts V32 user-information data to V42: whole collections, single users, user-auth settings,
' and type and size counters. Most methods forward to the same-named CUser method in the
' DataConvertV42 UnityToUnity V32toV42 namespace and return its result unchanged. MoveCollection
' instead loops locally. It converts each user through this class's own ConvertItem and inserts
' the results into a caller-supplied collection.
Namespace V32toV42.UserAuth
    ''' <summary>
    ''' ユーザー認証設定コレクションを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' ユーザー情報コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <returns>変換先コレクションに追加した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' i is the offset within this batch and intAdded is the tally returned. Both start at
            ' zero and rise together, so they always hold the same value.
            Dim i As Integer
            Dim intAdded As Integer

            i = 0
            intAdded = 0

            ' Source order is kept. With intStartIndex 3 and three users, the users go to
            ' positions 3, 4 and 5 and the function returns 3. An empty sourceList inserts nothing
            ' and returns 0, and a Nothing sourceList makes For Each throw.
            For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                ' Nothing is passed as dest, so each converted user is whatever ConvertItem's
                ' target returns when no destination is given, not an existing object.
                Dim destItem = CUser.ConvertItem(sourceItem, Nothing)
                ' Each user is converted just before it is inserted, and there is no rollback. If
                ' a later conversion throws, the users already inserted stay in destList.
                destList.Insert(i + intStartIndex, destItem)
                i = i + 1
                intAdded = intAdded + 1
            Next sourceItem

            ' destList is ByRef but never reassigned, so the caller's variable still refers to the
            ' same collection, now holding the inserted items.
            MoveCollection = intAdded

        End Function

        ''' <summary>
        ''' ユーザー情報を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo

            ' dest is ByVal, so the Nothing argument from MoveCollection simply passes through to
            ' the target.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' ユーザー認証設定を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

            ConvertAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' タイプ別積算管理を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' サイズ別積算管理を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function
    End Class
End Namespace
