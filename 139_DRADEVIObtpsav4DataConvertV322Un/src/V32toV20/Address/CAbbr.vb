' Exposes the V3.2-to-V2.0 abbreviation address conversion in this namespace by forwarding every
' call unchanged to the matching CAbbr of the v3 DataConvertV32 library.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V32toV20.Address

    Public Class CAbbr
        ''' <summary>
        ''' The result is whatever the library's CreateCollection returns for sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' destList is ByRef, so any replacement of the collection made by the library method
        ''' reaches the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is ByRef and is passed straight through, as is the returned item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class

End Namespace
