Option Strict Off
Option Explicit On
Imports CollectionBase = System.Collections.CollectionBase
Imports System.Collections


Namespace V30toV20.UserAuth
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
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
        ' The conversion goes V30 to V20 through V23: first this library's V30-to-V23 converter,
        ' then the v2 library's V23-to-V20 converter. The V23 list exists only between the two
        ' calls. No Nothing check is made here, so Nothing and empty input are handled by those
        ' converters.
        Dim middleList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(middleList)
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
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                                          Optional ByVal intStartIndex As Integer = 0) As Integer
        ' The intermediate is built with CreateCollection and never moved, so intStartIndex and
        ' destList affect only the second step. Its copy count is returned unchanged, including a
        ' negative error count.
        Dim middleList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(middleList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CTrackInfo から CTrackInfo へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, so this method does not replace the caller's variable. Use the
        ' returned item.
        Dim middleItem As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(middleItem, dest)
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
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
        ' Only the second step sees dest. Because dest is ByRef, a replacement made there reaches
        ' the caller.
        Dim middle As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(middle, dest)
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
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The counter methods follow the same two-step pattern. An exception from either step is
        ' not caught here.
        Dim middle As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(middle, dest)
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
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The V23 counter is a temporary that is built from source alone before dest is used.
        Dim middle As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(middle, dest)
    End Function

End Class
End Namespace
