' Converts V20 address abbreviation data into the V521 model by chaining the V20 to V23, V23 to
' V30 and V30 to V521 converters. Intermediate steps get Nothing as their destination, and only
' the last step sees the caller's destination.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV521.Address
Public Class CAbbr

#Region "Method"
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection) As DataObjectV521.Device.Address.CAbbrCollection
        Return V30toV521.Address.CAbbr.CreateCollection _
                    (V23toV30.Address.CAbbr.CreateCollection _
                        (V20toV23.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' The source is first made into new V23 and V30 collections. Only V30toV521 MoveCollection
    ''' writes into destList from intStartIndex, and its Integer result is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV521.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return V30toV521.Address.CAbbr.MoveCollection _
                    (V23toV30.Address.CAbbr.CreateCollection _
                        (V20toV23.Address.CAbbr.CreateCollection(sourceList)), _
                     destList, _
                     intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByRef and passed only to the final step, so that step's handling decides what the
    ''' caller's variable holds afterwards.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV521.Device.Address.CAbbr) As DataObjectV521.Device.Address.CAbbr
        Return V30toV521.Address.CAbbr.ConvertItem _
                    (V23toV30.Address.CAbbr.ConvertItem _
                        (V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), _
                     dest)
    End Function

#End Region

End Class
End Namespace
