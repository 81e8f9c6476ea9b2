' Converts V2.3 address-book abbreviation data, both single CAbbr items and CAbbrCollection lists,
' into the matching V3.2 types. Each method passes its arguments unchanged to the method of the
' same name on V3.DataConvertV32.UnityToUnity.V23toV32.Address.CAbbr and returns that result. No
' conversion logic or state lives here, so the delegate alone decides how Nothing or empty input
' is handled. Callers choose one of three paths: build a new V3.2 collection, move items into an
' existing collection at a given index, or convert a single item.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Namespace V23toV32.Address
Public Class CAbbr
    '--<CollectionのCreate>-------------------------------------------------------------
    ''' <summary>Collectionのデータを生成</summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <returns>新しく作成したコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) _
                                                                As V3.DataObjectV32.Device.Address.CAbbrCollection
        ' ##For V23 to V3.2##
        Dim objCollectionV32 As V3.DataObjectV32.Device.Address.CAbbrCollection
        ' Builds a new V3.2 collection from the whole V2.3 list in one delegated call and passes
        ' the returned reference straight back.
        objCollectionV32 = V3.DataConvertV32.UnityToUnity.V23toV32.Address.CAbbr.CreateCollection(sourceList)

        Return objCollectionV32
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
                                         ByRef destList As V3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' ##For V23 to V3.2##
        Dim intCount As Integer
        ' destList is ByRef here and is handed on with the start index, so items go into the
        ' caller's existing V3.2 collection. The integer returned is the delegate's own count of
        ' moved items.
        intCount = V3.DataConvertV32.UnityToUnity.V23toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        Return intCount
    End Function
    '------------------------------------------------------------</CollectionのCreate>--
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.Address.CAbbr, _
                                                 ByRef dest As V3.DataObjectV32.Device.Address.CAbbr) As V3.DataObjectV32.Device.Address.CAbbr
        ' ##For V23 to V3.2##
        Dim objAbbrV32 As V3.DataObjectV32.Device.Address.CAbbr
        ' The converted abbreviation is whatever the delegate returns, so callers should use this
        ' return value rather than rely only on dest.
        objAbbrV32 = V3.DataConvertV32.UnityToUnity.V23toV32.Address.CAbbr.ConvertItem(source, dest)
        Return objAbbrV32
    End Function
    '------------------------------------------------------------------</ConvertItem>--
End Class
End Namespace
