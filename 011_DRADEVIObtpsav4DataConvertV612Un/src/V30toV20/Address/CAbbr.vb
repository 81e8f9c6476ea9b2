Option Strict Off
Option Explicit On
Imports CollectionBase = System.Collections.CollectionBase
Imports System.Collections

Namespace V30toV20.Address
''' <summary>
''' CAbbr に関連するデータの変換を行うクラス
''' </summary>
Public Class CAbbr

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
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection
        ' Although this converts V30 to V20, the path runs through V23. The first step uses this
        ' library's own V30-to-V23 converter, and the second uses the v2 library's V23-to-V20
        ' converter. Nothing and empty-list handling are left to those two calls.
        Dim middleList As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV612.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(middleList)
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
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DataObject.Device.Address.CAbbrCollection, _
                                          Optional ByVal intStartIndex As Integer = 0) As Integer
        ' The V23 intermediate is always a new collection. intStartIndex applies only when moving
        ' it into destList, and that copy count is returned as is.
        Dim middleList As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV612.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(middleList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CAbbr から CAbbr へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr
        Dim middleItem As v2.DataObjectV23.Device.Address.CAbbr = v4.DataConvertV612.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(middleItem, dest)
    End Function

End Class

End Namespace
