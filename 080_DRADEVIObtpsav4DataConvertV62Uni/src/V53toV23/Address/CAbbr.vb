' Converts V53 address abbreviation entries and collections to V23 types in two hops, V53→V30 then
' V30→V23, handing each inner result to the outer converter.
Namespace V53toV23.Address
 Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V53toV30.Address.CAbbr.CreateCollection(sourceList))
     End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

        ' The V30 intermediate list is built with CreateCollection. Only the V30→V23 step works on
        ' destList from intStartIndex, and its integer result is returned unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(V53toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

    End Function
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
               ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

        ' The inner hop gets Nothing as destination, and the caller's ByRef dest reaches only the
        ' V30→V23 step.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V53toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

End Class
End Namespace
