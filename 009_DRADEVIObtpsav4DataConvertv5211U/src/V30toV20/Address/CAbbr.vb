' Converts version 3.0 address abbreviation objects down to version 2.0 in two hops. The v4
' library's V30toV23 converter first produces a version 2.3 object, and the v2 library's V23toV20
' converter turns that into the version 2.0 result. Only the second hop sees the caller's
' destination; the first gets Nothing where it takes one.
Namespace V30toV20.Address
    Public Class CAbbr
        '   Create Address Abbreviation List
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' The version 2.3 collection is built in full before the move, and the Integer comes
        ''' straight from the V23toV20 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), _
             destList, _
             intStartIndex)
        End Function
        '   Convert Adddress Abbreviation Item
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing), _
             dest)
        End Function
    End Class
End Namespace
