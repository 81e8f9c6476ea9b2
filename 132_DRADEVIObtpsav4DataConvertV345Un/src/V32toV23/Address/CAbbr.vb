' Converts address abbreviation entries and collections from V32 to V23 by going through V30,
' delegating each hop to the existing V32-to-V30 and V30-to-V23 converters.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V32toV23.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
        '(V32->V30)->V30->(V30->V23)->V23
        Return V30toV23.Address.CAbbr.CreateCollection(V32toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        '(V32->V30)->V30->(V30->V23)->V23->Move
        Return V30toV23.Address.CAbbr.MoveCollection(V32toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
        '(V32->V30)->V30->(V30->V23)->V23
        Return V30toV23.Address.CAbbr.ConvertItem(V32toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

End Class
End Namespace
