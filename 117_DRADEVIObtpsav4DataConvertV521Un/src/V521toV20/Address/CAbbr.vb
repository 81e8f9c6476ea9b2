' Converts CAbbr address entries from the V521 data objects to V20 by chaining existing converters
' instead of mapping fields directly: V521 to V30, V30 to V23, then V23 to V20. Each function runs
' the first two steps on fresh intermediate objects and hands the caller's destination only to the
' final step, so a field dropped by any earlier step is absent from the result.
Namespace V521toV20.Address
    Public Class CAbbr

#Region " Functions "
        ''' <summary>
        ''' Create
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV521.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            ' The whole source list is converted to V23 before the V20 step builds the returned
            ' collection.
            Dim item20 As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV521.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                                                                                        v4.DataConvertV521.UnityToUnity.V521toV30.Address.CAbbr.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(item20)
        End Function

        ''' <summary>
        ''' Move
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV521.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The full source is converted even though the move starts at intStartIndex; the
            ' index, the destination list and the returned count are handled by the V23-to-V20
            ' MoveCollection.
            Dim item20 As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV521.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                                                                                        v4.DataConvertV521.UnityToUnity.V521toV30.Address.CAbbr.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(item20, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CAbbr
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV521.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            ' Intermediate V30 and V23 objects are created fresh with a Nothing destination; only
            ' the last step receives dest, and its result is returned.
            Dim item30 As v3.DataObjectV30.Device.Address.CAbbr = v4.DataConvertV521.UnityToUnity.V521toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Dim item20 As v2.DataObjectV23.Device.Address.CAbbr = v4.DataConvertV521.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(item30, Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(item20, dest)
        End Function
#End Region
    End Class
End Namespace
