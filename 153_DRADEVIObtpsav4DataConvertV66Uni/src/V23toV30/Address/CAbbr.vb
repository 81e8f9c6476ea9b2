' Address abbreviation data is converted from V23 to V30 by passing each call straight to the
' V23toV30 converter in the V30 library with the same arguments. There is only one stage, so
' nothing is chained or adjusted here. The class keeps no state.
Namespace V23toV30.Address
    '''<summary>コンバート処理クラス</summary>
    Public Class CAbbr

        ''' <summary>ソースコレクションをディスティネーション・コレクションに変換</summary>
        ''' <param name="sourceList">前バージョンのCAbbrCollectionコレクション</param>
        ''' <returns>変換結果v3.0のCAbbrCollectionコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The collection result is whatever the V30 library's CreateCollection builds from
            ' sourceList.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>ソースコレクションの一部をディスティネーション・コレクションへ</summary>
        ''' <param name="sourceList">前バージョンのCAbbrCollectionコレクション</param>
        ''' <param name="destList">変換先v3.0のCAbbrCollectionコレクション</param>
        ''' <param name="intStartIndex">変換を開始するインデックス</param>
        ''' <returns>変換した要素数</returns>
        Public Shared Function MoveCollection( _
             ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
             ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
             ByVal intStartIndex As Integer) As Integer
            ' destList is forwarded ByRef, so the library call writes into the caller's own
            ' collection variable, starting at intStartIndex. Its count is returned unchanged.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>ソースアイテムをディスティネーション・アイテムへ変換する</summary>
        ''' <param name="source">前バージョンのCAbbrクラス</param>
        ''' <param name="dest">変換先v3.0のCAbbrクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v3.0のCAbbr</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            ' dest is forwarded ByRef, so if the library call rebinds it, the caller's variable
            ' sees the new object as well.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
