' Converts address abbreviation data from V23 to V53 in two stages. The V30 library first turns
' the V23 object into a V30 one, then the V64 library's V30toV53 routine turns that into the V53
' object.
Namespace V23toV53.Address
    ''' <summary>
    ''' CAbbr
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

            Return DataConvertV64.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is turned into a V30 collection first, and only then does the
            ' move into destList happen.
            Dim _sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            Return DataConvertV64.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(_sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
            Dim midobjV30 As v3.DataObjectV30.Device.Address.CAbbr
            ' Passing Nothing as the V30 destination means the intermediate object comes only from
            ' the return value; the caller's dest is used only in the second stage.
            midobjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            Return v4.DataConvertV64.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(midobjV30, dest)
        End Function

    End Class
End Namespace
