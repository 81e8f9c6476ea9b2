' Converts address-abbreviation data from the v2.0 object model to the v3.2 model by chaining
' three existing converters: 2.0 to 2.3, 2.3 to 3.0, then 3.0 to 3.2. Each stage's output goes
' straight into the next stage, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address

Namespace V20toV32.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection( _
                         V4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                  V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Earlier stages build intermediate 2.3 and 3.0 collections from sourceList. Only the
        ''' final stage writes into destList starting at intStartIndex, and its Integer result is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection( _
                         V4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                  V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.Address.CAbbr, ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
            ' The 2.0 to 2.3 and 2.3 to 3.0 calls get Nothing as their destination. So dest
            ' reaches only the final 3.0 to 3.2 call, and that call's result is returned.
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem( _
                         V4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                                 V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
