' Converts v2 address-book abbreviation entries and their collections to the V71 form by passing
' them through the V20toV23, V23toV30 and V30toV71 converters in turn.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV71.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV71.Device.Address.CAbbrCollection
            Return V30toV71.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Builds the V30 collection in two CreateCollection steps, then lets the V30toV71
            ' stage move it into destList from intStartIndex and returns that stage's Integer
            ' result.
            Return V30toV71.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function


        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As v4.DataObjectV71.Device.Address.CAbbr _
                                           ) As v4.DataObjectV71.Device.Address.CAbbr
            ' The intermediate stages get Nothing as destination; only the final stage fills the
            ' caller's ByRef dest.
            Return V30toV71.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function


    End Class
End Namespace
