' Bridges track data from V53 to V23 by chaining the V53-to-V30 CTrack converter with the
' V30-to-V23 one. The V30 object lives only as a local between the two calls. Every method keeps
' the same order: it builds the intermediate from the source first, then hands it, along with the
' caller's destination, to the second converter, and returns that converter's result. Collections,
' single items, the track setting and the two counter types each get their own pair of calls.
Imports CTDataObj = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports CPDataConv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports CPDataObj = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports CDataConv = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV30.UserAuth
Imports CDataObj = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV23.UserAuth
''' <summary>
''' トラック型データの設定を取扱うクラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' トラック型データの設定をコレクション単位でコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CDataObj.CTrackInfoCollection) As CTDataObj.CTrackInfoCollection
        Dim wDest As CPDataObj.CTrackInfoCollection
        ' The whole source collection is converted to V30 first, and the second hop then builds
        ' the V23 collection from that intermediate.
        wDest = CDataConv.CTrack.CreateCollection(sourceList)
        Return CPDataConv.CTrack.CreateCollection(wDest)
    End Function

    ''' <summary>
    ''' トラック型データをリストへコピーする(IDのみ)
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CDataObj.CTrackInfoCollection, _
                                          ByRef destList As CTDataObj.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim wDest As CPDataObj.CTrackInfoCollection
        ' The first hop uses CreateCollection rather than a move, so it produces a new V30
        ' collection. Only the second hop writes into destList starting at intStartIndex, and its
        ' Integer result is returned unchanged.
        wDest = CDataConv.CTrack.CreateCollection(sourceList)
        Return CPDataConv.CTrack.MoveCollection(wDest, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' トラック型データの設定をコピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CDataObj.CTrackInfo, ByVal dest As CTDataObj.CTrackInfo) As CTDataObj.CTrackInfo
        Dim wDest As CPDataObj.CTrackInfo
        ' Nothing is passed as the V30 destination, so the intermediate is whatever this hop
        ' returns. The caller's dest reaches only the second hop.
        wDest = CDataConv.CTrack.ConvertItem(source, Nothing)
        Return CPDataConv.CTrack.ConvertItem(wDest, dest)
    End Function

    ''' <summary>
    ''' トラック設定をコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As CDataObj.Parameter.CTrackSetting, ByRef dest As CTDataObj.Parameter.CTrackSetting) As CTDataObj.Parameter.CTrackSetting
        Dim wDest As CPDataObj.Parameter.CTrackSetting
        ' The track setting follows the same pattern: a fresh intermediate from the first hop,
        ' with the caller's ByRef dest handed only to the V30-to-V23 call.
        wDest = CDataConv.CTrack.ConvertTrackSetting(source, Nothing)
        Return CPDataConv.CTrack.ConvertTrackSetting(wDest, dest)
    End Function

    ''' <summary>
    ''' タイプ別集計のデータをコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CDataObj.Parameter.CTypeCounter, ByRef dest As CTDataObj.Parameter.CTypeCounter) As CTDataObj.Parameter.CTypeCounter
        Dim wDest As CPDataObj.Parameter.CTypeCounter
        ' The type-based and size-based counters here go through CTrack's converters. CUser has
        ' its own counter converters with the same signatures, so the two must not be swapped.
        wDest = CDataConv.CTrack.ConvertTypeCounter(source, Nothing)
        Return CPDataConv.CTrack.ConvertTypeCounter(wDest, dest)
    End Function

    ''' <summary>
    ''' サイズ別集計のデータをコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CDataObj.Parameter.CSizeCounter, ByRef dest As CTDataObj.Parameter.CSizeCounter) As CTDataObj.Parameter.CSizeCounter
        Dim wDest As CPDataObj.Parameter.CSizeCounter
        ' The size counter uses the same two hops as the type counter, so its intermediate is
        ' likewise the first hop's return value.
        wDest = CDataConv.CTrack.ConvertSizeCounter(source, Nothing)
        Return CPDataConv.CTrack.ConvertSizeCounter(wDest, dest)
    End Function

End Class
End Namespace
