' Converts V53 abbreviated-address data down to the V20 form by chaining three existing step
' converters: V53 to V30, V30 to V23, then V23 to V20. Each method feeds the output of one step
' straight into the next. Only the last step receives the caller's destination.
Imports DRADEVIO.bt.psa.v2

Namespace V53toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
                    DataConvertV70.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                     DataConvertV70.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' The whole source collection is first converted into a new V23 collection. The V23-to-V20
        ''' MoveCollection then writes it into destList from intStartIndex, and its result is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
                    DataConvertV70.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                     DataConvertV70.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function


        ''' <summary>
        ''' The intermediate steps are given Nothing as their destination, and dest goes only to the
        ''' final step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, _
                                         ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                    DataConvertV70.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                     DataConvertV70.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
