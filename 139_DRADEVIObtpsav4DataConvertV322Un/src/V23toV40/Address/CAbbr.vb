' Converts V2.3 address-book abbreviation data, both single CAbbr items and CAbbrCollection lists,
' into DataObjectV40 types. Each method passes its arguments unchanged to the method of the same
' name on V4.DataConvertV40.UnityToUnity.V23toV40.Address.CAbbr and returns its result, so this
' class keeps no state. Callers either build a new V40 collection, move items into an existing one
' from a start index, or convert a single item into a destination they may supply.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Namespace V23toV40.Address
Public Class CAbbr
    '--<CollectionのCreate>-------------------------------------------------------------
    ''' <summary>Collectionのデータを生成</summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <returns>新しく作成したコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) _
                                                                As DataObjectV40.Device.Address.CAbbrCollection
        ' ##For V23 to V40##
        Dim objCollectionV40 As DataObjectV40.Device.Address.CAbbrCollection
        ' Builds a new V40 collection from the whole V2.3 list; the returned reference comes
        ' straight from the delegate.
        objCollectionV40 = V4.DataConvertV40.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList)

        Return objCollectionV40
    End Function

    ''' <summary>
    ''' Collectionのデータを移動
    ''' </summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <param name="destList">先(コピー先)のリスト</param>
    ''' <param name="intStartIndex">格納先コレクションの開始位置</param>
    ''' <returns>移動した数</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, _
                                         ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' ##For V23 to V40##
        Dim intCount As Integer
        ' destList is ByRef and is handed on with intStartIndex. The integer returned is the
        ' delegate's count of moved items.
        intCount = V4.DataConvertV40.UnityToUnity.V23toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        Return intCount
    End Function
    '------------------------------------------------------------</CollectionのCreate>--
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V40用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.Address.CAbbr, _
                                                 ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
        ' ##For V23 to V40##
        Dim objAbbrV40 As DataObjectV40.Device.Address.CAbbr
        ' Single-item conversion: dest is passed on by reference, and the V40 abbreviation the
        ' delegate returns is the result to use.
        objAbbrV40 = V4.DataConvertV40.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(source, dest)
        Return objAbbrV40
    End Function
    '------------------------------------------------------------------</ConvertItem>--
End Class
End Namespace
