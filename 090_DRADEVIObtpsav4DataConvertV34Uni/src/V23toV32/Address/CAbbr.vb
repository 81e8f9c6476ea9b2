' Converts V23 abbreviation entries and lists to V32 by chaining two conversions. Each method
' first runs the V23toV30 converter, then feeds its V30 result into the matching V30toV32
' converter. The V30 objects exist only inside each call.
Namespace V23toV32.Address
  Public Class CAbbr
    ''' <summary>
    ''' Create abbreviate UserList
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
      Return V30toV32.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function
    ''' <summary>
    ''' Move list data to abbr list.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      ' The whole sourceList is converted to a V30 collection before anything reaches destList.
      ' intStartIndex and the returned Integer belong entirely to the V30toV32 step.
      Return V30toV32.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
      Return V30toV32.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function
  End Class
End Namespace
