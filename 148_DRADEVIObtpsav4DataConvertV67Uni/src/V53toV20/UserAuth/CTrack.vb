' Converts v5.3 tracking data to v2.0: track-info collections, single track entries, the track
' setting, and the type and size counters. Each object passes through three one-step converters,
' v5.3 to v3.0, then v3.0 to v2.3, then v2.3 to v2.0. Every method keeps its v3.0 and v2.3
' intermediates as locals and gives the first two steps a Nothing destination. The caller's
' destination is handed only to the final step. MoveCollection differs from CreateCollection only
' in that last step, which places the entries into an existing v2.0 list instead of returning a
' new one.
Option Strict On
Option Explicit On
Option Infer Off
Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ObjV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.UserAuth
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth
Namespace V53toV20.UserAuth
''' <summary>
''' Holds no fields and every member is Shared, so each call depends only on its arguments and the
''' calls need no particular order.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' v5.3トラッキング情報コレクションをv2.0に変換する
    ''' </summary>
    ''' <param name="sourceList">変換元トラッキング情報コレクション</param>
    ''' <returns>変換先トラッキング情報コレクション</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As ObjV53.CTrackInfoCollection) As ObjV20.CTrackInfoCollection

        'v3.0を経由してv2.3に変換
        Dim oWork As ObjV23.CTrackInfoCollection = ConvV30toV23.CTrack.CreateCollection(ConvV53toV30.CTrack.CreateCollection(sourceList))

        ' The v3.0 step runs inside the argument of the v2.3 call, so each intermediate collection
        ' lives only for this call. The v2.0 collection returned is the one the last converter
        ' builds.
        Return ConvV23toV20.CTrack.CreateCollection(oWork)

    End Function

    ''' <summary>
    ''' v5.3データをv2.0に変換する
    ''' </summary>
    ''' <param name="sourceList">変換元トラッキング情報コレクション</param>
    ''' <param name="destList">変換先トラッキング情報コレクション</param>
    ''' <param name="intStartIndex">追加開始位置</param>
    ''' <returns>移動数</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As ObjV53.CTrackInfoCollection _
                                                  , ByRef destList As ObjV20.CTrackInfoCollection _
                                                  , ByVal intStartIndex As Integer) As Integer
        'v3.0を経由してv2.3に変換
        Dim oWork As ObjV23.CTrackInfoCollection = ConvV30toV23.CTrack.CreateCollection(ConvV53toV30.CTrack.CreateCollection(sourceList))

        ' Whereas CreateCollection returns a new collection, here the v2.3 collection is moved
        ' into the caller's destList from intStartIndex onward. destList is passed on ByRef, and
        ' the Integer returned is the count that the v2.3-to-v2.0 MoveCollection reports.
        Return ConvV23toV20.CTrack.MoveCollection(oWork, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' v5.3の項目をv2.0に変換する
    ''' </summary>
    ''' <param name="source">v5.3データ</param>
    ''' <param name="dest">v2.0データ</param>
    ''' <returns>v2.0データ</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As ObjV53.CTrackInfo _
                                               , ByVal dest As ObjV20.CTrackInfo) As ObjV20.CTrackInfo

        'v3.0を経由してv2.3に変換
        Dim oWork As ObjV23.CTrackInfo = ConvV30toV23.CTrack.ConvertItem(ConvV53toV30.CTrack.ConvertItem(source, Nothing), Nothing)

        'v2.0に変換
        Return ConvV23toV20.CTrack.ConvertItem(oWork, dest)

    End Function

    ''' <summary>
    ''' トラッキング設定v5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">変換元トラッキング設定</param>
    ''' <param name="dest">変換先トラッキング設定</param>
    ''' <returns>変換先トラッキング設定</returns>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As ObjV53.Parameter.CTrackSetting _
                                                        , ByRef dest As ObjV20.Parameter.CTrackSetting) As ObjV20.Parameter.CTrackSetting

        'v5.3変換元
        Dim oSource As ObjV53.Parameter.CTrackSetting = source

        'v2.3データ
        Dim oWork As ObjV23.Parameter.CTrackSetting

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.CTrackSetting = Nothing

        'v3.0に変換
        Dim oWorkSource As ObjV30.Parameter.CTrackSetting = ConvV53toV30.CTrack.ConvertTrackSetting(oSource, oWorkDest)

        'v2.3変換先
        Dim oWorkDest_V23 As ObjV23.Parameter.CTrackSetting = Nothing

        'v2.3に変換
        oWork = ConvV30toV23.CTrack.ConvertTrackSetting(oWorkSource, oWorkDest_V23)

        'v2.0に変換しdestとして返す
        Return ConvV23toV20.CTrack.ConvertTrackSetting(oWork, dest)
    End Function

    ''' <summary>
    ''' 型別カウンタv5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">変換元型別カウンタ</param>
    ''' <param name="dest">変換先型別カウンタ</param>
    ''' <returns>変換先型別カウンタ</returns>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As ObjV53.Parameter.CTypeCounter _
                                                        , ByRef dest As ObjV20.Parameter.CTypeCounter) As ObjV20.Parameter.CTypeCounter

        'v5.3変換元
        Dim oSource As ObjV53.Parameter.CTypeCounter = source

        'v2.3データ
        Dim oWork As ObjV23.Parameter.CTypeCounter

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.CTypeCounter = Nothing

        'v3.0に変換
        Dim oWorkSource As ObjV30.Parameter.CTypeCounter = ConvV53toV30.CTrack.ConvertTypeCounter(oSource, oWorkDest)

        'v2.3変換先
        Dim oWorkDest_V23 As ObjV23.Parameter.CTypeCounter = Nothing

        'v2.3に変換
        oWork = ConvV30toV23.CTrack.ConvertTypeCounter(oWorkSource, oWorkDest_V23)

        'v2.0に変換しdestとして返す
        Return ConvV23toV20.CTrack.ConvertTypeCounter(oWork, dest)

    End Function

    ''' <summary>
    ''' サイズ別カウンタv5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">変換元サイズ別カウンタ</param>
    ''' <param name="dest">変換先サイズ別カウンタ</param>
    ''' <returns>変換先サイズ別カウンタ</returns>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As ObjV53.Parameter.CSizeCounter _
                                                        , ByRef dest As ObjV20.Parameter.CSizeCounter) As ObjV20.Parameter.CSizeCounter

        'v5.3変換元
        Dim oSource As ObjV53.Parameter.CSizeCounter = source

        'v2.3データ
        Dim oWork As ObjV23.Parameter.CSizeCounter

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.CSizeCounter = Nothing

        'v3.0に変換
        Dim oWorkSource As ObjV30.Parameter.CSizeCounter = ConvV53toV30.CTrack.ConvertSizeCounter(oSource, oWorkDest)

        'v2.3変換先
        Dim oWorkDest_V23 As ObjV23.Parameter.CSizeCounter = Nothing

        'v2.3に変換
        oWork = ConvV30toV23.CTrack.ConvertSizeCounter(oWorkSource, oWorkDest_V23)

        'v2.0に変換しdestとして返す
        Return ConvV23toV20.CTrack.ConvertSizeCounter(oWork, dest)
    End Function
End Class
End Namespace
