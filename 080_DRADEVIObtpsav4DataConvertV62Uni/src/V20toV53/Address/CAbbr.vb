' Converts abbreviated-address entries from the V2 model to the V53 model by chaining three
' converters: V20 to V23, V23 to V30, then V30 to V53. CreateCollection converts a whole list,
' MoveCollection copies into an existing list from a start index, and ConvertItem handles one
' entry. In each case the two middle stages get no caller destination, and the caller's arguments
' reach only the last stage.
Namespace V20toV53.Address
    Public Class CAbbr

#Region "Collection"
        ''' <summary>
        ''' 生成処理
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後クラス</returns>
        ''' <remarks>リストを変換する</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            'V2->V3変換
            Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            'V3->V4変換
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3_source)
        End Function

        ''' <summary>
        ''' Collection間の要素コピー処理
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換後リスト</param>
        ''' <param name="intStartIndex">コピー開始位置</param>
        ''' <returns>コピー数</returns>
        ''' <remarks>一部の要素をコピーする</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            'V2->V3変換
            Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The full source list is converted through V23 and V30 before any start index
            ' applies. intStartIndex and destList are used by the V30-to-V53 MoveCollection alone.
            v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            ' The returned count is whatever the final stage reports, passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(v3_source, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' クラスformat変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        ''' <remarks>クラスの変換を行う</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            'V2->V3変換
            Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Nothing goes to both intermediate ConvertItem calls as the destination, so only the
            ' final stage sees the caller's ByRef dest.
            v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(v3_source, dest)
        End Function
#End Region

    End Class

End Namespace
