' Converts V23 address abbreviation data to the V322 model in two hops. Each method first converts
' to the V40 model with DataConvertV41's V23toV40 converter. It then passes that V40 result to
' DataConvertV41's V40toV322 converter and returns what that produces.
Namespace V23toV322.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As psa.v4.DataObjectV322.Device.Address.CAbbrCollection
            Return DataConvertV41.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(DataConvertV41.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As psa.v4.DataObjectV322.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            ' The whole source list is converted to a V40 collection before the move starts.
            ' intStartIndex is given only to the second step, and the Integer returned is that
            ' step's result.
            Dim objRtnCollection As DataObjectV40.Device.Address.CAbbrCollection
            objRtnCollection = DataConvertV41.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV41.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(objRtnCollection, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As psa.v4.DataObjectV322.Device.Address.CAbbr _
                                           ) As psa.v4.DataObjectV322.Device.Address.CAbbr
            ' The first hop gets Nothing as its destination, so the V40 intermediate is whatever
            ' that converter builds. Only the caller's dest reaches the V322 step.
            Return DataConvertV41.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(DataConvertV41.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
