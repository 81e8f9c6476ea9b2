' Converts V2.0 address-book abbreviation data to V31 objects by chaining three existing
' converters: V20toV23, then V23toV30, then V30toV31. The first two hops build throwaway
' intermediates. Only the last hop receives the caller's destination list or item and decides the
' result. No state is shared between the methods.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Namespace V20toV31.Address
    Public Class CAbbr
        ''' <summary>CAbbrCollectionの変換処理を行う</summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <return>V31データ型</return>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
            ' Holds the V3.0 intermediate produced by the first two hops.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = _
                Nothing
            ' The inner call runs first (V2.0 to V2.3), and its result feeds V23toV30; the order
            ' of hops cannot be swapped, because each takes the previous version's type.
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Address.CAbbr.CreateCollection(convTemp)
        End Function

        ''' <summary>CAbbrCollection配列のコピー処理を行う</summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="destList">変換先データ</param>
        ''' <param name="intStartIndex">destListの開始位置</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                           ByRef destList As CAbbrCollection, _
                                           ByVal intStartIndex As Integer) As Integer
            ' Builds a complete V3.0 collection from sourceList before anything is written to
            ' destList.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = _
                DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' The V30toV31 move writes into destList from intStartIndex. It returns the moved
            ' count, which is returned unchanged. Because destList is ByRef, a replacement list
            ' made there reaches the caller.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Address.CAbbr.MoveCollection( _
                convTemp, destList, intStartIndex)
        End Function

        ''' <summary>CAbbrの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <return>V31データ型</return>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' Both intermediate hops are given Nothing as destination; only the final hop sees
            ' dest.
            convTemp = _
                DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            ' dest is ByRef, so a destination assigned by the V30toV31 conversion is visible to
            ' the caller as well as returned.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Address.CAbbr.ConvertItem(convTemp, dest)
        End Function
    End Class
End Namespace
