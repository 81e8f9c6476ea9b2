' Converts address abbreviation data from the V30 object model to the V20 model in two hops. Each
' method first builds a V23 object through the V30toV23 CAbbr converter, then passes that object
' to the V23-to-V20 CAbbr converter of the DataConvertV23 library. Nothing is stored between
' calls.
Option Strict On
Option Explicit On

Namespace V30toV20.Address
  Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
      Dim destList1 As v2.DataObjectV23.Device.Address.CAbbrCollection
      destList1 = v4.DataConvertV51.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
      CreateCollection = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(destList1)
    End Function

    ''' <summary>
    ''' The whole source list becomes a V23 collection before destList is touched. Only the second
    ''' step receives destList and intStartIndex, and its integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      Dim convertTo As v2.DataObjectV23.Device.Address.CAbbrCollection
      convertTo = v4.DataConvertV51.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
      MoveCollection = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(convertTo, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
      Dim convertTo As v2.DataObjectV23.Device.Address.CAbbr
      ' Passing Nothing lets the first step create its own V23 object, so the caller's dest is
      ' used only by the V23-to-V20 step.
      convertTo = v4.DataConvertV51.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
      ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(convertTo, dest)
    End Function
  End Class
End Namespace
