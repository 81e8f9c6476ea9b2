' Converts V20 department data to V40 by chaining the V20-to-V23, V23-to-V30 and V30-to-V40
' converters. This covers track collections, single track entries, track settings, and type and
' size counters. Each method first produces an intermediate V30 value from the V20 input. It then
' hands that value to the V30-to-V40 method of the same name, which alone sees any destination the
' caller supplied. No state is kept between calls, so the methods are independent of each other.
Namespace V20toV40.UserAuth

''' <summary>
''' 部門管理データの変換クラス
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' 部門情報コレクション(V20)をV40のコレクションに変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ(V20)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim ret As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        ' Both intermediate stages use CreateCollection, so the whole V20 collection is rebuilt as
        ' V23 and then as V30 before the final stage runs.
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        ' The returned V40 collection is whatever the V30-to-V40 CreateCollection produces;
        ' nothing is added or changed afterwards.
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(retV30)
        Return ret
    End Function

    ''' <summary>
    ''' 部門情報コレクション(V20)をV40のコレクションへ移す
    ''' </summary>
    ''' <param name="sourceList">変換元データ(V20)</param>
    ''' <param name="destList">変換先データ(V40)</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim ret As Integer
        ' Even when moving, the intermediate stages use CreateCollection rather than
        ' MoveCollection, so a complete V30 collection is built from the whole V20 list first;
        ' intStartIndex only affects the final stage.
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        ' The final stage writes into destList starting at intStartIndex, and its integer result
        ' is returned unchanged; destList is taken ByRef and passed on directly.
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(retV30, destList, intStartIndex)
        Return ret
    End Function

    ''' <summary>
    ''' 部門情報(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV40.Device.UserAuth.CTrackInfo) As v4.DataObjectV40.Device.UserAuth.CTrackInfo
        Dim ret As v4.DataObjectV40.Device.UserAuth.CTrackInfo
        ' The V20-to-V23 and V23-to-V30 stages receive Nothing as destination; the caller's dest
        ' is used only in the next line.
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        ' dest is ByVal in this method, so any reassignment of it by the final converter stays
        ' local here; callers must use the return value.
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(retV30, dest)
        Return ret
    End Function

    ''' <summary>
    ''' 部門設定(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        Dim ret As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' Track settings follow the same chain; the innermost call runs first and both
        ' intermediate destinations are Nothing.
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
        ' dest is ByRef here and is given only to the V30-to-V40 stage, whose result is returned
        ' as is.
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(retV30, dest)
        Return ret
    End Function

    ''' <summary>
    ''' 種別カウンタ(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim ret As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters pass through the three stages in the order V20, V23, V30, with no
        ' intermediate destination supplied.
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(retV30, dest)
        Return ret
    End Function

    ''' <summary>
    ''' サイズカウンタ(V20)をV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim ret As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters use the same chain; nothing in this method reads or alters individual
        ' counter values.
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(retV30, dest)
        Return ret
    End Function
End Class
End Namespace
