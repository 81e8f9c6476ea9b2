' Converts address-book abbreviation entries from the V66 data model down to the V20 model by
' chaining three single-step converters: V66 to V30, V30 to V23, then V23 to V20. Each method
' passes the result of one step straight into the next and returns what the last step returns. No
' state is kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V66toV20.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection

            ' Each step's output type is the next step's input type, so the three calls must run
            ' in this order. The first two come from DataConvertV66 and the last from
            ' DataConvertV23.
            Dim list As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV66.UnityToUnity.V66toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim list30to23 As DataObjectV23.Device.Address.CAbbrCollection
            list30to23 = DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(list)
            CreateCollection = DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(list30to23)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection, _
                                             ByRef destList As DataObject.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer

            ' The source is fully converted through V30 and V23 first. Only the final step touches
            ' destList, starting at intStartIndex, and its integer result is returned unchanged.
            Dim list As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV66.UnityToUnity.V66toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim list30to23 As DataObjectV23.Device.Address.CAbbrCollection
            list30to23 = DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(list)
            MoveCollection = DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(list30to23, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.Address.CAbbr, _
                                           ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr

            ' Both intermediate steps get Nothing as their destination. The caller's dest is
            ' handed only to the final step, and since it is ByRef, any object that step assigns
            ' to it reaches the caller.
            Dim data30 As DataObjectV30.Device.Address.CAbbr = DataConvertV66.UnityToUnity.V66toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Dim data23 As DataObjectV23.Device.Address.CAbbr = DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(data30, Nothing)
            ConvertItem = DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(data23, dest)

        End Function

    End Class

End Namespace
