' Converts v2.0 address abbreviation data to v3.0 in two hops. Each method first runs the V20toV23
' converter and then passes its result to the matching V23toV30 converter, which produces the
' final result.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address


Namespace V20toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
        Return V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' Returns whatever V23toV30 MoveCollection returns. destList and intStartIndex are passed
    ''' through unchanged to that second hop.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, intStartIndex As Integer) As Integer
        Dim itmCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        Return V23toV30.Address.CAbbr.MoveCollection(itmCollection, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' The first hop gets Nothing as its destination, so the intermediate item is whatever that
        ' converter returns.
        Return V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

End Class
End Namespace
