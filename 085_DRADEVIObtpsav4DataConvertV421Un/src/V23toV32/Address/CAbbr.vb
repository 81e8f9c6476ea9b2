' Converts address abbreviation data from the V23 object model to V32 by passing it through V30.
' Every method first applies the V23-to-V30 converter and then feeds that intermediate result into
' the matching V30-to-V32 converter. The class keeps no state between calls, so the methods can be
' called in any order, and the V30 objects exist only inside each call.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Namespace V23toV32.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO. _
        bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection

        Dim returnValue As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address. _
            CAbbrCollection = V30toV32.Address.CAbbr.CreateCollection _
            (V23toV30.Address.CAbbr.CreateCollection(sourceList))

        Return returnValue
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef _
        destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer

        ' The whole source list is converted to V30 before anything is moved, so the V32 move step
        ' only ever sees V30 items. The integer that step returns is passed back unchanged.
        Dim destListtmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address. _
            CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)

        Dim returnValue As Integer = V30toV32.Address.CAbbr. _
            MoveCollection(destListtmp, destList, intStartIndex)

        Return returnValue
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa. _
        v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt. _
        psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3. _
        DataObjectV32.Device.Address.CAbbr

        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = source
        ' The first hop starts from a Nothing destination, so the V30 item comes only from that
        ' hop's return value. The caller's dest reaches only the second hop.
        Dim desttmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
        Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = V23toV30. _
               Address.CAbbr.ConvertItem(sv, desttmp)

        Dim returnValue As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr = V30toV32. _
               Address.CAbbr.ConvertItem(result, dest)
     

        Return returnValue
    End Function

End Class
End Namespace
