'----2018/02/27----
Namespace V20toV32.Address
    ''' <summary>
    ''' Every method here converts v2 address abbreviation data to the V32 form by nesting three
    ''' converters. The innermost V20toV23 call runs first, then V23toV30, then V30toV32. Each
    ''' stage's result type is the next stage's input, so the order cannot change.
    ''' </summary>
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            Return DataConvertV422.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' The first two stages build new intermediate collections with CreateCollection. Only the
        ''' V30toV32 MoveCollection writes into destList from intStartIndex, and its integer result
        ''' is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV422.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Both intermediate stages receive Nothing as their destination, so only the final stage
        ''' gets the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            Return DataConvertV422.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
'----2018/02/27----
