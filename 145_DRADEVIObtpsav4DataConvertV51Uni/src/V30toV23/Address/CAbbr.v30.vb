' Converts address abbreviation collections and items from V30 to V23 by forwarding each call,
' with its arguments unchanged, to the V30-to-V23 CAbbr converter in the DataConvertV30 library.
Option Strict On
Option Explicit On

Namespace V30toV23.Address
  Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
      CreateCollection = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      ' Because destList is ByRef, whatever collection the library leaves in it is what the caller
      ' holds afterwards, and the integer result is passed straight back.
      MoveCollection = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
      ConvertItem = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
    End Function


  End Class
End Namespace
