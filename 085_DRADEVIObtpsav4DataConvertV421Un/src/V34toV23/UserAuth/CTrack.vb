' Converts track data from the V34 data objects down to V23 by running each value through two
' existing converters in turn: the V34toV30 step first, then the V30toV23 step on its V30 result.
' Collections, single items, the track setting and the type and size counter parameters all follow
' this chain, and no field is mapped in this class. The V30 objects in between live only for one
' call. The order is fixed by the types, because the second step takes only V30 objects.
Namespace V34toV23.UserAuth

    ''' <summary>
    ''' Track情報の変換class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "Track情報変換(コレクション)"

        ''' <summary>
        ''' Track情報(コレクション)を生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>生成した出力コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim oOutputList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim oMiddleList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The whole V34 list is converted to V30 before any V23 work starts, and the
            ' intermediate list is not kept after the call.
            oMiddleList = V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
            oOutputList = V30toV23.UserAuth.CTrack.CreateCollection(oMiddleList)
            Return oOutputList
        End Function

        ''' <summary>
        ''' Track情報(コレクション)を変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換後コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換後コレクションに収められたインデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim oMiddleList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The middle stage is a full CreateCollection, not a move, so only the final stage
            ' writes into the caller's destList, starting at intStartIndex.
            oMiddleList = V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' The index comes back unchanged from the V30toV23 move, so that method defines what
            ' it means.
            Return V30toV23.UserAuth.CTrack.MoveCollection(oMiddleList, destList, intStartIndex)
        End Function

#End Region

#Region "Trackアイテム(単一アイテム)"

        ''' <summary>
        ''' Trackアイテムを変換
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換後アイテム(Nothingの場合、新しく生成)</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV34.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            Dim oMiddleItem As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Nothing is passed as the V30 target, so the middle stage is given no caller object
            ' and only the final stage receives dest.
            oMiddleItem = V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' Because dest is ByVal in this method, a V23 item made by the final stage when dest
            ' is Nothing reaches the caller only through the return value.
            Return V30toV23.UserAuth.CTrack.ConvertItem(oMiddleItem, dest)

        End Function

#End Region

#Region "Trackパラメータ情報"

        ''' <summary>
        ''' Track追跡情報の変換
        ''' </summary>
        ''' <param name="source">変換元(順方向変換なら旧)</param>
        ''' <param name="dest">変換後(順方向変換なら新, Nothingの場合、新しく生成)</param>
        ''' <returns>変換後</returns>
        ''' <remarks>機種差による項目の増減を吸収</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                                                         ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            Dim oMiddleSource As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' oMiddleDest starts as Nothing on every call. The chain goes on with the V34toV30
            ' return value rather than oMiddleDest, so the second step does not depend on whether
            ' the first one writes back into that variable.
            Dim oMiddleDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            oMiddleSource = V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, oMiddleDest)
            ' Unlike ConvertItem, dest is ByRef here and is passed on as is into the final stage.
            Return V30toV23.UserAuth.CTrack.ConvertTrackSetting(oMiddleSource, dest)

        End Function

        ''' <summary>
        ''' Track種類別印刷ページのカウントの変換
        ''' </summary>
        ''' <param name="source">変換元(順方向変換なら旧)</param>
        ''' <param name="dest">変換後(順方向変換なら新, Nothingの場合、新しく生成)</param>
        ''' <returns>変換後</returns>
        ''' <remarks>機種差による項目の増減を吸収</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim oMiddleSource As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim oMiddleDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' This follows the same two-step pattern as ConvertTrackSetting, with a new Nothing
            ' middle target on each call.
            oMiddleSource = V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, oMiddleDest)
            Return V30toV23.UserAuth.CTrack.ConvertTypeCounter(oMiddleSource, dest)

        End Function

        ''' <summary>
        ''' Trackサイズ種類別印刷ページのカウントの変換
        ''' </summary>
        ''' <param name="source">変換元(順方向変換なら旧)</param>
        ''' <param name="dest">変換後(順方向変換なら新, Nothingの場合、新しく生成)</param>
        ''' <returns>変換後</returns>
        ''' <remarks>機種差による項目の増減を吸収</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim oMiddleSource As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim oMiddleDest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' As with the other parameter conversions, the V23 result is whatever the V30toV23
            ' size counter step returns for the V30 counter built here.
            oMiddleSource = V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, oMiddleDest)
            Return V30toV23.UserAuth.CTrack.ConvertSizeCounter(oMiddleSource, dest)

        End Function

#End Region

    End Class

End Namespace
