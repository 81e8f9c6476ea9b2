' Exposes v2.3 to v3.0 conversion of abbreviated address data inside this library's namespace.
' Each method forwards its arguments unchanged to the same-named method of the v3.0 conversion
' library. The class holds no state and adds no logic of its own.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V23toV30.Address
    ''' <summary>
    ''' CAbbrクラス
    ''' </summary>
    Public Class CAbbr

#Region " Publicメソッド "

        ''' <summary>
        ''' CAbbrInfoコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">設定される値を含むCAbbrInfoCollectionのクラス</param>
        ''' <returns>CAbbrInfoのクラスを返す</returns>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As CAbbrCollection
            ' The returned collection is built entirely by the v3.0 library.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CAbbrInfoコレクション移動
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">0 start index</param>
        ''' <returns>コピーした件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList stays ByRef through the forward, so a replaced collection reaches the
            ' caller. The count returned is the callee's.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CAbbrInfoデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' dest is ByRef and is forwarded as is.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function


#End Region

    End Class

End Namespace
