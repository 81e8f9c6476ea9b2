' Converts abbreviated-address data from the v2.0 data objects to v3.2 by chaining three
' single-step converters: V20toV23, then V23toV30, then V30toV32. Each method feeds one stage's
' result straight into the next. Only the final V30toV32 stage sees the caller's destination.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV32.Address

    Public Class CAbbr

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            ' The innermost call runs first: v2.0 becomes v2.3, then v3.0, then v3.2, and an
            ' exception from any stage passes out unhandled.
            Dim tempSour As DataObjectV32.Device.Address.CAbbrCollection = _
                    V30toV32.Address.CAbbr.CreateCollection( _
                       V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)))
            Return tempSour
        End Function

        ''' <summary>
        ''' コレクションコピー、変換
        ''' </summary>
        ''' <returns>destList数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Only the first two stages run here, building a fresh v3.0 collection, so destList
            ' and intStartIndex reach the V30toV32 move unchanged.
            Dim tempSour As DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return V30toV32.Address.CAbbr.MoveCollection(tempSour, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 個別要素変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.Address.CAbbr, _
                                                      ByRef dest As DataObjectV32.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            ' Nothing is the destination for both inner stages, so only the last stage gets the
            ' caller's dest.
            Dim tempSour As DataObjectV30.Device.Address.CAbbr = _
                    V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            Return V30toV32.Address.CAbbr.ConvertItem(tempSour, dest)
        End Function

    End Class

End Namespace
