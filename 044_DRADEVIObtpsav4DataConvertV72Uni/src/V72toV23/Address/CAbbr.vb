' Converts V72 CAbbr data to V23 in two steps: V72toV30 first turns the source into V30 objects,
' and the V30toV23 converter then produces the V23 result. Each method only chains those two calls
' and maps no field itself.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V72toV23.Address
Public Class CAbbr
  Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
    Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V72toV30.Address.CAbbr.CreateCollection(sourceList))
  End Function

  Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
    ' The whole source list is converted to V30 first; the V30toV23 MoveCollection then fills
    ' destList from intStartIndex, and its count is returned unchanged.
    Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(V72toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
  End Function

  Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
    ' The V30 step gets Nothing, so it works on a new object; the caller's dest goes only to the
    ' V23 step.
    Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V72toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
  End Function

End Class
End Namespace
