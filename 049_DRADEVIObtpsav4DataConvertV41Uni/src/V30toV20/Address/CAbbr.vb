' Converts CAbbr data from the V30 object model down to V20 in two hops. Each method first runs
' the V30toV23 CAbbr converter with no caller-supplied destination. It then feeds that V23
' intermediate to the V23toV20 CAbbr converter and returns the result unchanged. The methods are
' Shared, hold no state and catch no exceptions, so a failure in either hop reaches the caller, as
' the remarks expect.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V30toV20.Address

    ''' <summary>
    ''' CAbbr変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' O/Bを生成する
        ''' </summary>
        ''' <param name="sourceList">変換元のC/B</param>
        ''' <returns>生成したO/B</returns>
        ''' <remarks>正常に生成できない場合例外発生</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            ' The V23 collection built here exists only for this call and is the sole input to the
            ' V20 CreateCollection.
            Dim result As v2.DataObject.Device.Address.CAbbrCollection
            Dim destList As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(destList)
            Return result
        End Function

        ''' <summary>
        ''' C/Bの要素をO/Bにコピーする。
        ''' </summary>
        ''' <param name="sourceList">変換元のC/B</param>
        ''' <param name="destList">リストの要素をコピーするO/B</param>
        ''' <param name="intStartIndex">コピー開始位置</param>
        ''' <returns>最後にコピーした直後の位置</returns>
        ''' <remarks>正常に生成できない場合例外発生</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim result As Integer
            ' The whole source list is converted to V23 first, and destListV30 holds that
            ' V23-typed collection. intStartIndex is used only by the second hop.
            Dim destListV30 As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            ' The returned position is whatever the V23toV20 MoveCollection returns; it is not
            ' adjusted here.
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(destListV30, destList, intStartIndex)
            Return result
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換前のO/B</param>
        ''' <param name="dest">変換後のO/B</param>
        ''' <returns>変換後のO/B</returns>
        ''' <remarks>正常に生成できない場合例外発生</remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            Dim result As v2.DataObject.Device.Address.CAbbr
            ' Passing Nothing keeps the caller's dest out of the first hop. dest, taken ByRef,
            ' reaches only the V23toV20 ConvertItem.
            Dim tmp As v2.DataObjectV23.Device.Address.CAbbr = v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tmp, dest)
            Return result
        End Function

    End Class

End Namespace
