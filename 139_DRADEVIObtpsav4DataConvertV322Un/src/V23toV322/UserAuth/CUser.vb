' Converts V2.3 user information into DataObjectV322 types by going through DataObjectV40 as an
' intermediate form. Each method first runs the V2.3-to-V40 converter in V23toV40.UserAuth.CUser,
' then feeds that V40 result to the matching converter in V40toV322.UserAuth.CUser. The steps must
' run in this order because the second converter accepts only V40 objects. When the caller gives a
' destination object, only the second step receives it; the first step either gets Nothing or
' builds a new collection. No state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Namespace V23toV322.UserAuth
''' <summary>アテスト設定</summary>
''' <remarks></remarks>
Public Class CUser
    '--<CollectionのCreate>-------------------------------------------------------------
    ''' <summary>Collectionのデータを生成</summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <returns>新しく作成したコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) _
                                                                As DataObjectV322.Device.UserAuth.CUserInfoCollection
        ' ##For V23 to V3.2##
        Dim objCollectionV40 As DataObjectV40.Device.UserAuth.CUserInfoCollection
        ' Step one turns the full V2.3 list into a new V40 collection. That collection exists only
        ' as input for step two and is not returned.
        objCollectionV40 = V23toV40.UserAuth.CUser.CreateCollection(sourceList)

        Dim objCollectionV322 As DataObjectV322.Device.UserAuth.CUserInfoCollection
        ' Step two turns the intermediate V40 collection into the V322 collection that this method
        ' returns.
        objCollectionV322 = V40toV322.UserAuth.CUser.CreateCollection(objCollectionV40)
        Return objCollectionV322
    End Function

    ''' <summary>
    ''' Collectionのデータを移動
    ''' </summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <param name="destList">先(コピー先)のリスト</param>
    ''' <param name="intStartIndex">格納先コレクションの開始位置</param>
    ''' <returns>移動した数</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                         ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' ##For V23 to V3.2##
        Dim objCollectionV40 As DataObjectV40.Device.UserAuth.CUserInfoCollection
        ' The whole source list is converted to V40 first, even though only a move is wanted,
        ' because V40toV322.UserAuth.CUser.MoveCollection takes a V40 collection as its source.
        objCollectionV40 = V23toV40.UserAuth.CUser.CreateCollection(sourceList)

        Dim intCount As Integer
        ' Only this second step receives destList and intStartIndex, so the V23-to-V40 step never
        ' touches the caller's V322 collection. The count returned is the one reported by the
        ' V40-to-V322 move.
        intCount = V40toV322.UserAuth.CUser.MoveCollection(objCollectionV40, destList, intStartIndex)
        Return intCount
    End Function
    '------------------------------------------------------------</CollectionのCreate>--
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As CUserInfo, _
                                                 ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo) As DataObjectV322.Device.UserAuth.CUserInfo
        ' ##For V23 to V3.2##
        Dim objUserinfoV40 As DataObjectV40.Device.UserAuth.CUserInfo
        ' Nothing is passed as the destination of the intermediate step, so the V40 object used is
        ' whichever one that converter returns, never one supplied by the caller.
        objUserinfoV40 = V23toV40.UserAuth.CUser.ConvertItem(source, Nothing)

        Dim objUserinfoV322 As DataObjectV322.Device.UserAuth.CUserInfo
        ' Only this step receives the caller's dest. Because dest is ByVal here, a replacement
        ' object reaches the caller only through the return value.
        objUserinfoV322 = V40toV322.UserAuth.CUser.ConvertItem(objUserinfoV40, dest)
        Return objUserinfoV322
    End Function
    '------------------------------------------------------------------</ConvertItem>--
    '--<Paramter Converter>------------------------------------------------------------
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                                As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

        ' ##For V23 to V3.2##
        Dim objAUSV40 As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        ' Same two-step pattern for the authentication user setting: step one gets Nothing as its
        ' destination and produces the V40 intermediate.
        objAUSV40 = V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

        Dim objAUSV322 As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
        ' The caller's ByRef dest is handed only to the V40-to-V322 step, whose result is
        ' returned.
        objAUSV322 = V40toV322.UserAuth.CUser.ConvertAuthUserSetting(objAUSV40, dest)
        Return objAUSV322
    End Function
    ''' <summary>
    ''' Type counter conversion, built from the same two stages as the user setting above.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) _
                                                                As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

        ' ##For V23 to V3.2##
        Dim objTypeCounterV40 As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        ' The V40 type counter is created by step one from Nothing and is used only as input to
        ' step two.
        objTypeCounterV40 = V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

        Dim objTypeCounterV322 As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
        ' Step two converts the V40 counter into the caller's V322 type; its result is the return
        ' value.
        objTypeCounterV322 = V40toV322.UserAuth.CUser.ConvertTypeCounter(objTypeCounterV40, dest)
        Return objTypeCounterV322
    End Function

    ''' <summary>
    ''' Size counter conversion, built from the same two stages again.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) _
                                                                As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

        ' ##For V23 to V3.2##
        Dim objSizeCounterV40 As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        ' With Nothing as destination, step one decides which V40 size counter object is produced.
        objSizeCounterV40 = V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

        Dim objSizeCounterV322 As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
        ' The caller's dest reaches only this step, and the V322 size counter it returns is passed
        ' back.
        objSizeCounterV322 = V40toV322.UserAuth.CUser.ConvertSizeCounter(objSizeCounterV40, dest)
        Return objSizeCounterV322
    End Function
End Class
End Namespace
