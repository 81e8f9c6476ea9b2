' Converts CAbbr entries and CAbbrCollection lists under Address from v2.3 to v5.5 by feeding the
' V23toV30 converter's output into the V30toV55 converter. Each method builds a throwaway v3.0
' object or collection and returns whatever the second stage produces.
Namespace V23toV55.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV55.Device.Address.CAbbrCollection
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Address.CAbbr.CreateCollection( _
                                v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The first stage converts all of sourceList; only the second stage honours intStartIndex,
        ''' and its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV55.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intermediateCol As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Address.CAbbr.MoveCollection(intermediateCol, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV55.Device.Address.CAbbr) As v4.DataObjectV55.Device.Address.CAbbr
            ' Nothing is the first stage's destination, so a fresh v3.0 item is produced; dest,
            ' passed ByRef, goes only to the second stage.
            Dim intermediateItem As v3.DataObjectV30.Device.Address.CAbbr = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Address.CAbbr.ConvertItem(intermediateItem, dest)
        End Function

    End Class
End Namespace
