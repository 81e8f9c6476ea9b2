' Converts V23 address abbreviation entries, singly or as a collection, to the V72 model. Each
' input runs through the V23toV30 converter, and that V30 result is fed to the V30toV72 converter,
' whose result is returned.
Namespace V23toV72.Address

Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV72.Device.Address.CAbbrCollection
        Return V30toV72.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                          ByRef destList As v4.DataObjectV72.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' The source list is converted in full to a new V30 collection before the second stage
        ' moves its entries into destList from intStartIndex and returns its Integer.
        Return V30toV72.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), _
                                                     destList, _
                                                     intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
                                       ByRef dest As v4.DataObjectV72.Device.Address.CAbbr) As v4.DataObjectV72.Device.Address.CAbbr

        Return V30toV72.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

    End Function

End Class
End Namespace
