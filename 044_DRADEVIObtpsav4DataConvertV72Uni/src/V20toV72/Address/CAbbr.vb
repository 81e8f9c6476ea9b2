' Converts V2 address abbreviation entries and collections to their V72 form by chaining the
' V20-to-V23, V23-to-V30 and V30-to-V72 converters. Each stage's output feeds the next, and no
' state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV72.Address
    Public Class CAbbr
        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
            ' No destination is passed at any stage, so the collection returned by the V30-to-V72
            ' stage is returned directly.
            Return DataConvertV72.UnityToUnity.V30toV72.Address.CAbbr.CreateCollection(V30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Both earlier stages use CreateCollection. Only the V30-to-V72 stage moves entries
            ' into destList starting at intStartIndex, and it supplies the Integer result.
            Return DataConvertV72.UnityToUnity.V30toV72.Address.CAbbr.MoveCollection(V30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.Address.CAbbr, _
                           ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            ' The earlier stages get Nothing as destination. The ByRef dest goes only to the last
            ' stage, so a replacement made there reaches the caller.
            Return DataConvertV72.UnityToUnity.V30toV72.Address.CAbbr.ConvertItem(V30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
