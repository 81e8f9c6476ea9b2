' Converts V23 abbreviated address entries to V53 in two stages: the v3 library first produces V30
' objects, then the V30toV53 converter makes the V53 result.
Namespace V23toV53.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
        Dim WkDestinaton = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        Return V30toV53.Address.CAbbr.CreateCollection(WkDestinaton)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                             ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, _
                             ByVal intStartIndex As Integer) As Integer

        ' The whole source is converted to a V30 collection first, so the move into destList at
        ' intStartIndex works on that converted collection and its count comes from the V30toV53
        ' step.
        Dim wItem = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        Return V30toV53.Address.CAbbr.MoveCollection(wItem, destList, intStartIndex)

    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
        ' Nothing as the V30 destination leaves the first stage to supply the intermediate object;
        ' only the caller's dest reaches the second stage.
        Dim wItem = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Return V30toV53.Address.CAbbr.ConvertItem(wItem, dest)
    End Function

End Class
End Namespace
