' Converts version 2.3 track lists, track items, track settings and their type and size counters
' into version 7.1 objects. For each kind of object, the v3 library's 2.3-to-3.0 converter runs
' first, and its output feeds the same-named 3.0-to-7.1 converter in the v4 library. Field-level
' rules therefore belong to those stages, and this class only orders the two calls and routes the
' caller's destination to the second one. It holds no state, so its methods are independent of one
' another.
Namespace V23toV71.UserAuth
''' <summary>
''' トラック の概要の説明です
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' CTrackInfoCollectionクラスのインスタンス生成
    ''' </summary>
    ''' <param name="sourceList">変換前クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV71.Device.UserAuth.CTrackInfoCollection
        ' The source is turned into a 3.0 collection before the 7.1 stage sees it. The 3.0-to-7.1
        ' CreateCollection then builds the returned 7.1 collection from that intermediate list.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack _
                                .CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack _
                                                .CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' CTrackInfoCollectionクラスのコレクションへの追加
    ''' </summary>
    ''' <param name="sourceList">変換前クラス</param>
    ''' <param name="destList">変換後クラス</param>
    ''' <param name="intStartIndex">挿入する配列の開始インデックス</param>
    ''' <returns>追加後のインデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                             ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                             ByVal intStartIndex As Integer) As Integer
        ' The only new list built here is the intermediate 3.0 collection. The second stage's
        ' MoveCollection inserts into destList starting at intStartIndex and supplies the index
        ' this method returns. The V3 prefix reaches the same v3 converter that CreateCollection
        ' names in full, and destList is ByRef, passed on as the caller's variable.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack _
                                .MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack _
                                                .CreateCollection(sourceList), _
                                                destList, _
                                                intStartIndex)
    End Function

    ''' <summary>
    ''' CTrackInfoクラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                             ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo) As DataObjectV71.Device.UserAuth.CTrackInfo
        ' The first stage gets Nothing as its destination, so the caller's dest is only used by
        ' the 7.1 stage. dest is ByVal, unlike in the setting and counter methods, so a
        ' replacement made inside the inner call reaches the caller only through the return value.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack _
                                .ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack _
                                                .ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' トラック設定 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                             ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
        ' The track setting is converted into a fresh 3.0 setting with a Nothing destination. The
        ' caller's ByRef dest then goes to the 3.0-to-7.1 ConvertTrackSetting, whose result is
        ' returned as it is.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack _
                                .ConvertTrackSetting(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack _
                                                .ConvertTrackSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    '''枚数集計 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter follows the same two steps. No caller object is involved in the
        ' 2.3-to-3.0 step, and the ByRef dest is given only to the 3.0-to-7.1 call.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack _
                                .ConvertTypeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack _
                                                .ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    '''サイズ集計 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter is converted the same way: first to 3.0 with a Nothing destination,
        ' then to 7.1 with the caller's ByRef dest. The second stage's result is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack _
                                .ConvertSizeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack _
                                                .ConvertSizeCounter(source, Nothing), dest)
    End Function

End Class
End Namespace
