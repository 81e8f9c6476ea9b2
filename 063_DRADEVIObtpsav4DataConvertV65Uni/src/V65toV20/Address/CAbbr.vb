' Converts abbreviated-dial address entries from the V65 object model to the V20 model by chaining
' three existing converters: V65toV30, then V30toV23, then V23toV20. Each public method nests
' these calls so that the output of one stage becomes the input of the next. Only the final stage
' sees the caller's destination.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V65toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function
        ''' <summary>
        ''' The whole source list is first turned into an intermediate V23 collection. That
        ''' collection, destList and intStartIndex then go to the V23toV20 move step, and its
        ''' Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' Nothing is passed as the destination to both intermediate stages, so the caller's
            ' dest reaches only the V23toV20 step.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
