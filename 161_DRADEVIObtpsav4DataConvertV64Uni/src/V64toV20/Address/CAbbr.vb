' Converts address-book abbreviation entries from the V64 data model to the V20 model by chaining
' three one-step converters: V64 to V30, V30 to V23, then V23 to V20. Each method feeds one
' stage's output straight into the next, so the two intermediate forms exist only for the duration
' of the call.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Address

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address

Namespace V64toV20.Address
    Public Class CAbbr

#Region "CollectionConvert"
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection

            ' Read inside out: the V64 list is converted first, and its V30 result becomes the
            ' input to the V30-to-V23 stage.
            Return V23toV20.Address.CAbbr.CreateCollection( _
                   V30toV23.Address.CAbbr.CreateCollection( _
                   V64toV30.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection, ByRef destList As DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the last stage writes into destList. The first two stages each build their own
            ' collection. The integer returned is the V23-to-V20 stage's result, unchanged.
            Return V23toV20.Address.CAbbr.MoveCollection( _
                   V30toV23.Address.CAbbr.CreateCollection( _
                   V64toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function
#End Region
#Region "ItemConvert"
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.Address.CAbbr, ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr

            ' The intermediate stages get Nothing as their destination, so only the final
            ' V23-to-V20 stage receives the caller's dest.
            Return V23toV20.Address.CAbbr.ConvertItem( _
                   V30toV23.Address.CAbbr.ConvertItem( _
                   V64toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function
#End Region

    End Class

End Namespace
