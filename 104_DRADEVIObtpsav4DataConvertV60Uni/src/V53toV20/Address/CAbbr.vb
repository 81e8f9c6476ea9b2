' Converts V53 abbreviated-address data to the V20 format by chaining existing converters: V53 to
' V30, V30 to V23, then V23 to V20. Each public method mirrors the matching method of those
' stages, so handling of empty or partial input comes from those stages.
Namespace V53toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As V4.DataObjectV53.Device.Address.CAbbrCollection) As V2.DataObject.Device.Address.CAbbrCollection

            Dim desV23 As V2.DataObjectV23.Device.Address.CAbbrCollection = _
                V4.DataConvertV60.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V4.DataConvertV60.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(desV23)
        End Function
        ''' <summary>
        ''' The whole source list is converted to a V23 collection first. Only the last stage places
        ''' items into destList from intStartIndex, and its count is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V4.DataObjectV53.Device.Address.CAbbrCollection, _
     ByRef destList As V2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim desV23 As V2.DataObjectV23.Device.Address.CAbbrCollection = _
                V4.DataConvertV60.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V4.DataConvertV60.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(desV23, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' The two intermediate stages get Nothing as dest, so they build new objects; only the
        ''' final V20 stage writes into the caller's dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV53.Device.Address.CAbbr, ByRef dest As V2.DataObject.Device.Address.CAbbr) As V2.DataObject.Device.Address.CAbbr
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(V4.DataConvertV60.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V4.DataConvertV60.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
