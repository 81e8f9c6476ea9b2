' Forwards v2.3 address abbreviation entries to the converters under
' v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr, producing v3.0 objects: a whole
' collection built new, a collection moved into an existing list from a start index, or one item.
Namespace V23toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The returned Integer comes straight from the callee, and destList is passed by
            ' reference, so the callee may replace it.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
