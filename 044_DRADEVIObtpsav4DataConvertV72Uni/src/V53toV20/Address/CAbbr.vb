' Converts abbreviated address entries from the V53 model to the V20 model by chaining three
' converters, V53 to V30, V30 to V23 and V23 to V20. Each stage's output feeds the next stage.
Namespace V53toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v4.DataConvertV72.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV72.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function
        ''' <summary>
        ''' The whole source is first converted into a new V23 collection. The V23-to-V20
        ''' MoveCollection then writes it into destList from intStartIndex, and its count is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v4.DataConvertV72.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV72.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            ' Both intermediate objects are created fresh by passing Nothing, and only the last
            ' stage writes into the caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v4.DataConvertV72.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v4.DataConvertV72.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
