' Converts V3.0 abbreviation text items and collections into their V2.0 forms in two stages. First
' the DataConvertV52 V30toV23 converter builds a V2.3 intermediate, then the DataConvertV23
' V23toV20 converter turns that intermediate into V2.0. All three methods follow this order, so
' the second stage only ever receives V2.3 objects.
Namespace V30toV20.Address

    #Region "CAbbr"

    ''' <summary>
    ''' 短縮テキストクラス(CAbbr)を他のバージョンの短縮テキストクラスへコンバート
    ''' </summary>
    Public Class CAbbr


        ''' <summary>
        ''' バージョン3.0の短縮テキストコレクションクラスから、バージョン2.0の短縮テキストコレクションクラスを生成する。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0の短縮テキストコレクションクラス</param>
        ''' <returns>バージョン2.0の短縮テキストコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            ' Stage one builds a new V2.3 collection from the entries of sourceList; it is used
            ' only as input to the next call.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            ' The V2.0 collection returned is the one stage two creates from the intermediate.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(dest)
        End Function
        ''' <summary>
        ''' バージョン3.0の短縮テキストコレクションクラス内の要素を、バージョン2.0の短縮テキストコレクションクラスへコピーする。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0の短縮テキストコレクションクラス</param>
        ''' <param name="destList">バージョン2.0の短縮テキストコレクションクラス</param>
        ''' <param name="intStartIndex">バージョン2.0の短縮テキストコレクションクラスの書き込み開始インデックス</param>
        ''' <returns>書き込まれた要素数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The source is fully converted into a fresh V2.3 collection before anything is
            ' written, so if stage one throws, this method never touches destList.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            ' Stage two writes into destList from intStartIndex and reports the count that is
            ' returned. Because destList is ByRef, any instance that step assigns to it reaches
            ' the caller.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(dest, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' バージョン3.0の短縮テキストクラスから、バージョン2.0の短縮テキストクラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の短縮テキストクラス</param>
        ''' <param name="dest">バージョン2.0の短縮テキストクラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0の短縮テキストクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' Nothing is passed as the V2.3 target so stage one creates the intermediate itself,
            ' and the caller's dest is left for stage two.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
            ' dest is forwarded ByRef, so if stage two assigns a new instance to a Nothing dest,
            ' the caller's variable is updated as well.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(sourceV23, dest)
        End Function

    End Class

    #End Region 'CAbbr

End Namespace
