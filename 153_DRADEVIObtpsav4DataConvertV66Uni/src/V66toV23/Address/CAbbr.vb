' Converts address-book entries from V66 objects to V23 objects by going through V30. Each method
' first converts to the V30 type with the V66toV30 converter, then hands the result to the
' matching V30toV23 converter. No field is mapped here, so the result depends entirely on those
' two steps.
Namespace V66toV23.Address
    ''' <summary>
    ''' 宛先アイテム
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' コレクション変換メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim tmpList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The intermediate V30 list exists only inside this call and is passed straight on.
            tmpList = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(tmpList)
        End Function

        ''' <summary>
        ''' コレクション用差分移動メソッド
        ''' </summary>
        ''' <param name="sourceList">移動元コレクション</param>
        ''' <param name="destList">移動先コレクション</param>
        ''' <param name="intStartIndex">移動先で比較開始位置を示すインデックス0開始</param>
        ''' <returns>移動元で処理した行数を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            Dim tmpList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The whole source collection is converted to V30 first; the differential move into
            ' destList is then done by the V30toV23 step, and its return value is passed back
            ' unchanged.
            tmpList = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(tmpList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 単一アイテム変換メソッド
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Dim tmpSource As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr = CType(source, DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr)
            ' Starts from Nothing, so the first step works on no existing V30 object. The caller's
            ' dest is passed, by reference, only to the second step, which can therefore fill or
            ' replace it.
            Dim tmpDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Address.CAbbr.ConvertItem(tmpSource, tmpDest)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tmpDest, dest)
        End Function
    End Class
End Namespace
