' Converts Track information for user authentication from V20 to V30 objects: whole collections,
' single entries, the Track setting, and the type and size counters. Each function first runs the
' V20toV23 converter, then feeds its V23 result to the V23toV30 converter and returns that. The
' intermediate V23 objects are not kept, and the class holds no state.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V20toV30.UserAuth
Imports SrcV20 = DRADEVIO.bt.psa.v2.DataObject
Imports MidV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DstV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ConvToV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports ConvToV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' All members are shared functions, so no instance is needed to call them.
    ''' </summary>
    Public Class CTrack

#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' Track情報コレクションを変換して新しいコレクションを返す</summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>変換先のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SrcV20.Device.UserAuth.CTrackInfoCollection) As DstV30.Device.UserAuth.CTrackInfoCollection

            ' A fresh V23 collection is built from the full source list and used only to create
            ' the V30 collection.
            Dim convV23 As MidV23.Device.UserAuth.CTrackInfoCollection = ConvToV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return ConvToV30.UserAuth.CTrack.CreateCollection(convV23)

        End Function

        ''' <summary>
        ''' Track情報コレクション (旧) の内容を Track情報コレクションにコピー
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="intStartIndex">sourceList の開始位置インデックス</param>
        ''' <returns>成功・失敗フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SrcV20.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DstV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' CreateCollection is used here, not a V23 MoveCollection, so every source entry is
            ' converted before intStartIndex takes effect in the V23toV30 step. The success or
            ' failure value from that step is returned unchanged.
            Dim convV23 As MidV23.Device.UserAuth.CTrackInfoCollection = ConvToV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return ConvToV30.UserAuth.CTrack.MoveCollection(convV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Track情報の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcV20.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DstV30.Device.UserAuth.CTrackInfo) As DstV30.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, while the sibling functions take it ByRef. If the V23toV30 step
            ' replaces the object, the caller's variable keeps the old reference, and only the
            ' return value carries the new one.
            Dim convV23 As MidV23.Device.UserAuth.CTrackInfo = ConvToV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return ConvToV30.UserAuth.CTrack.ConvertItem(convV23, dest)

        End Function

        ''' <summary>
        ''' Track設定の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcV20.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DstV30.Device.UserAuth.Parameter.CTrackSetting) As DstV30.Device.UserAuth.Parameter.CTrackSetting

            ' The Track setting takes the same two steps, with Nothing as the V23 destination.
            Dim convV23 As MidV23.Device.UserAuth.Parameter.CTrackSetting = ConvToV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return ConvToV30.UserAuth.CTrack.ConvertTrackSetting(convV23, dest)

        End Function

        ''' <summary>
        ''' Track情報 (タイプカウンタ) の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcV20.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DstV30.Device.UserAuth.Parameter.CTypeCounter) As DstV30.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters are converted on their own; the V23 counter comes only from the first
            ' call's return value.
            Dim convV23 As MidV23.Device.UserAuth.Parameter.CTypeCounter = ConvToV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return ConvToV30.UserAuth.CTrack.ConvertTypeCounter(convV23, dest)

        End Function

        ''' <summary>
        ''' Track情報 (サイズカウンタ) の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcV20.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DstV30.Device.UserAuth.Parameter.CSizeCounter) As DstV30.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same route as the type counters, with the caller's dest
            ' reaching only the V23toV30 step.
            Dim convV23 As MidV23.Device.UserAuth.Parameter.CSizeCounter = ConvToV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return ConvToV30.UserAuth.CTrack.ConvertSizeCounter(convV23, dest)

        End Function

#End Region

    End Class

End Namespace
