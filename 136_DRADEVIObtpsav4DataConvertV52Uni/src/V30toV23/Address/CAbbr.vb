' Converts V3.0 abbreviation text collections and items to V2.3 by passing every call unchanged to
' the DataConvertV30 package's V30toV23 converter. The V30toV20 abbreviation converter calls
' methods of this name under DataConvertV52 as its first stage.
Namespace V30toV23.Address

#Region "CAbbr"
    ''' <summary>
    ''' 短縮テキストクラス(CAbbr)を他のバージョンの短縮テキストクラスへコンバート
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' バージョン3.0の短縮テキストコレクションクラスから、バージョン2.3の短縮テキストコレクションクラスを生成する。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0の短縮テキストコレクションクラス</param>
        ''' <returns>バージョン2.3の短縮テキストコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' There is no target argument, so the result is always the new V2.3 collection the
            ' DataConvertV30 converter creates.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' バージョン3.0の短縮テキストコレクションクラス内の要素を、バージョン2.3の短縮テキストコレクションクラスへコピーする。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0の短縮テキストコレクションクラス</param>
        ''' <param name="destList">バージョン2.3の短縮テキストコレクションクラス</param>
        ''' <param name="intStartIndex">バージョン2.3の短縮テキストコレクションクラスの書き込み開始インデックス</param>
        ''' <returns>書き込まれた要素数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is forwarded ByRef, so the caller sees any instance the DataConvertV30
            ' converter assigns; the returned write count is that converter's.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' バージョン3.0の短縮テキストクラスから、バージョン2.3の短縮テキストクラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の短縮テキストクラス</param>
        ''' <param name="dest">バージョン2.3の短縮テキストクラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.3の短縮テキストクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' dest is forwarded ByRef. The V30toV20 CAbbr.ConvertItem always passes Nothing here,
            ' leaving creation of the V2.3 object to the DataConvertV30 converter.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
#End Region 'CAbbr

End Namespace
