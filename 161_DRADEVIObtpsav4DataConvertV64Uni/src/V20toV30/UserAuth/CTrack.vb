' Converts v2.0 track data into v3.0 types: whole track collections, single track records, and the
' track-setting, type-counter and size-counter parameter tables. Every method is a two-stage chain
' that runs the matching V20toV23 converter from the DataConvertV23 library and feeds its v2.3
' output to the matching V23toV30 converter. The class keeps no state between calls, and each
' result is passed straight back from the last stage, including the integer from MoveCollection.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Namespace V20toV30.UserAuth
Public Class CTrack
#Region "変換処理"

    ''' <summary>
    ''' コレクションの生成
    ''' </summary>
    ''' <param name="sourceList">変換前のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' Builds a complete v2.3 collection from the v2.0 list, then lets the V23toV30 stage build
        ' the v3.0 collection from it; the caller supplies no collection and gets a new one back.
        Return V23toV30.UserAuth.CTrack.CreateCollection( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' トラック情報コレクションの移行作成
    ''' </summary>
    ''' <param name="sourceList">変換前のテーブル構造体</param>
    ''' <param name="destList">変換後のテーブル構造体</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換後開始インデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer
        ' The source list is first turned into a fresh v2.3 collection with CreateCollection, not
        ' moved, so the whole list is converted before the second stage runs. Only the V23toV30
        ' MoveCollection uses destList and intStartIndex, and its integer result is returned
        ' unchanged.
        Return V23toV30.UserAuth.CTrack.MoveCollection( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Track結果テーブル
    ''' </summary>
    ''' <param name="source">変換前</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        ' dest is taken ByVal here, unlike in the parameter converters. If a later stage assigns a
        ' new object to its dest, the caller's variable keeps its old reference, so read the
        ' converted record from the return value.
        Return V23toV30.UserAuth.CTrack.ConvertItem( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' トラック集計設定のパラメータテーブル構造体（CTrackSetting）の変換処理
    ''' </summary>
    ''' <param name="source">変換前のテーブル構造体</param>
    ''' <param name="dest">変換後のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' The intermediate v2.3 setting comes from a call given Nothing as destination; only the
        ' caller's dest is passed on to the final stage.
        Return V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' 種別カウンターのパラメータテーブル構造体（CTypeCounter）の変換処理
    ''' </summary>
    ''' <param name="source">変換前のテーブル構造体</param>
    ''' <param name="dest">変換後のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Same two-stage chain as the setting conversion, applied to the type counter table.
        Return V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' サイズカウンターのパラメータテーブル構造体（CSizeCounter）の変換処理
    ''' </summary>
    ''' <param name="source">変換前のテーブル構造体</param>
    ''' <param name="dest">変換後のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Same chain for the size counter table, with Nothing as the first stage's destination.
        Return V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
#End Region

End Class
End Namespace
