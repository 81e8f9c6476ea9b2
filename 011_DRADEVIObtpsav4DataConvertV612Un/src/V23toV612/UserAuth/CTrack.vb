Option Strict Off
Option Explicit On
Imports CollectionBase = System.Collections.CollectionBase
Imports System.Collections

Namespace V23toV612.UserAuth
''' <summary>
''' CTrack に関連するデータの変換を行うクラス
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' CollectionBase を変換し、変換した値で新しい変換後の List を作成する
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>作成した List</returns>
    ''' <remarks>
    ''' sourceList が Nothing の場合、Nothing を返す
    ''' コレクションの中身が空の場合、空のリストを返す
    ''' 変換できないデータ型があった場合例外をスローする
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
        ' The conversion runs in two steps: V23 to V30, then V30 to V612. The V30 list exists only
        ' to feed the second step. No Nothing check is made here, so the result for a Nothing or
        ' empty source is whatever the two called converters return.
        Dim middleList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.CreateCollection(middleList)
    End Function

    ''' <summary>
    ''' CollectionBase を変換し、変換した値を以前の List へコピーを行う(プロパティの値を上書きする)
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destList">変換先のコレクション</param>
    ''' <param name="intStartIndex">設定開始位置(省略可)</param>
    ''' <returns>コピー数</returns>
    ''' <remarks>
    ''' 引数のチェックは行わない<br/>
    ''' コレクションの中身が空の場合、空のコレクションを変換後のコレクションに追加する<br/>
    ''' コレクションの中身に変換できないデータ型があった場合例外をスローする<br/>
    ''' コピー数が負の場合はコピーエラー
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                          Optional ByVal intStartIndex As Integer = 0) As Integer
        ' The V30 list is built with CreateCollection rather than moved, so intStartIndex and
        ' destList matter only in the second step. That step's copy count is returned unchanged,
        ' including a negative error count.
        Dim middleList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        ' destList is ByRef and passed on, so if the second step replaces it, the caller's
        ' variable sees the new collection.
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.MoveCollection(middleList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CTrackInfo から CTrackInfo へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo) As DataObjectV612.Device.UserAuth.CTrackInfo
        ' Unlike the other methods here, dest is taken ByVal, so this method never replaces the
        ' caller's variable. Use the returned item.
        Dim middleItem As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertItem(middleItem, dest)
    End Function

    ''' <summary>
    ''' CTrackSetting から CTrackSetting へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        ' Only the second step receives dest. The first step builds its own V30 setting from
        ' source alone.
        Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertTrackSetting(middle, dest)
    End Function

    ''' <summary>
    ''' CTypeCounter から CTypeCounter へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        ' This follows the same two-step pattern as ConvertTrackSetting. An exception from either
        ' step is not caught here.
        Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertTypeCounter(middle, dest)
    End Function

    ''' <summary>
    ''' CSizeCounter から CSizeCounter へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        ' This follows the same two-step pattern. The V30 counter is a temporary that lives only
        ' between the two calls.
        Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertSizeCounter(middle, dest)
    End Function

End Class

End Namespace
