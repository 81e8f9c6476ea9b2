' Converts abbreviated-address data from the V63 object model to the V20 model by chaining three
' converters: V63 to V30 and V30 to V23 from the V4 conversion library, then V23 to V20 from the
' V2 library. None of the methods keeps state. Each one builds an intermediate V23 object and
' hands it to the matching V23-to-V20 method, so any change to field mapping belongs in those
' stage converters.
Namespace V63toV20.Address
    '''<summary>
    '''CAbbr Conversion
    '''</summary>
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As V4.DataObjectV63.Device.Address.CAbbrCollection) As V2.DataObject.Device.Address.CAbbrCollection
            ' Collection
            Dim objectV23 As V2.DataObjectV23.Device.Address.CAbbrCollection
            ' The inner call runs first, so the V30 collection exists only as a temporary argument
            ' to the V30-to-V23 step.
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V4.DataConvertV63.UnityToUnity.V63toV30.Address.CAbbr.CreateCollection(sourceList))
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(objectV23)
        End Function ' CreateCollection
        Public Shared Function MoveCollection(ByVal sourceList As V4.DataObjectV63.Device.Address.CAbbrCollection, ByRef destList As V2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim objectV23 As V2.DataObjectV23.Device.Address.CAbbrCollection
            Dim intCount As Integer
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V4.DataConvertV63.UnityToUnity.V63toV30.Address.CAbbr.CreateCollection(sourceList))
            ' The destination list and start index reach only the last stage, and the integer that
            ' stage returns is passed back unchanged.
            intCount = V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(objectV23, destList, intStartIndex)
            Return intCount
        End Function ' MoveCollection
        ' Item
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV63.Device.Address.CAbbr, ByRef dest As V2.DataObject.Device.Address.CAbbr) As V2.DataObject.Device.Address.CAbbr
            Dim objectV23 As V2.DataObjectV23.Device.Address.CAbbr
            ' Nothing is the destination for both inner stages, so the caller can supply only the
            ' V20 destination.
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V4.DataConvertV63.UnityToUnity.V63toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(objectV23, dest)
        End Function ' ConvertItem
    End Class
End Namespace
