' Converts track data from V50 to V20: track info collections, single track info items, track
' settings, and type and size counter settings. Each method passes data through the V50-to-V30 and
' V30-to-V23 converters, then hands the V23 result to the V23-to-V20 converter. Only that last
' converter sees the caller's dest, destList or start index. MoveCollection rebuilds the V23
' collection itself with the two CreateCollection hops, so it does not reuse a collection this
' class made earlier. The methods keep no state between calls.
Namespace V50toV20.UserAuth
''' <summary>
''' CTrackクラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' コレクション作成（最初に必ず呼ぶ）
    ''' </summary>
    ''' <param name="sourceList">変換元　CTrackInfoCollection</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

        ' Both intermediate collection conversions are nested in one expression, so the V30
        ' collection is used once and not kept.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(resultV23)

        Return resultV20

    End Function

    ''' <summary>
    ''' 変換処理（一括）
    ''' </summary>
    ''' <param name="sourceList">検索結果　CTrackInfoCollection</param>
    ''' <param name="destList">変換結果 CTrackInfoCollection</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>int 終了インデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Every call converts the whole sourceList through V30 to V23 again, whatever
        ' intStartIndex is, so calling this repeatedly on one list repeats that work each time.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))

        ' destList is ByRef here, but a new collection assigned by the callee reaches the caller
        ' only if the V23-to-V20 MoveCollection also takes it ByRef. The index returned is
        ' whatever that method returns.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(resultV23, destList, intStartIndex)
    End Function


    ''' <summary>
    ''' 部門管理 変換処理 
    ''' </summary>
    ''' <param name="source">変換元 部門情報</param>
    ''' <param name="dest">変換先 部門情報</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

        ' Nothing is passed as the destination to both intermediate hops, so each hop returns its
        ' own object. dest is ByVal, so this method cannot replace the caller's reference and can
        ' only pass it on.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        ' dest is not checked for Nothing, so the V23-to-V20 converter decides what a Nothing dest
        ' yields.
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(resultV23, dest)

        Return resultV20

    End Function

    ''' <summary>
    ''' 部門管理 設定値 変換処理
    ''' </summary>
    ''' <param name="source">変換元 CTrackSetting</param>
    ''' <param name="dest">変換先 CTrackSetting</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

        ' The three results start as Nothing, so the two intermediate hops get no existing object
        ' to fill.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = Nothing

        resultV30 = V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, resultV30)
        ' Each hop reads only the previous hop's result, so the order V50-to-V30, then V30-to-V23,
        ' then V23-to-V20 cannot change.
        resultV23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(resultV30, resultV23)

        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(resultV23, dest)

        Return resultV20

    End Function


    ''' <summary>
    ''' タイプ別カウンタ取得設定 変換処理
    ''' </summary>
    ''' <param name="source">変換元 CTypeCounter</param>
    ''' <param name="dest">変換先 CTypeCounter</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = Nothing

        ' This follows the same three-hop order as ConvertTrackSetting, and only the final hop
        ' receives dest.
        resultV30 = V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, resultV30)
        resultV23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(resultV30, resultV23)

        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(resultV23, dest)

        Return resultV20

    End Function

    ''' <summary>
    ''' サイズ別カウンタ取得設定 変換処理
    ''' </summary>
    ''' <param name="source">変換元 CSizeCounter</param>
    ''' <param name="dest">変換先 CSizeCounter</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = Nothing

        ' Size counter settings follow the same chain. dest is ByRef but is handed on unchecked to
        ' the V23-to-V20 converter.
        resultV30 = V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, resultV30)
        resultV23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(resultV30, resultV23)

        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(resultV23, dest)

        Return resultV20

    End Function

End Class
End Namespace
