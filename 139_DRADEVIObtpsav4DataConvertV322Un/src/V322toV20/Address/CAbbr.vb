' Converts address abbreviation data from the V322 object model to V20 by passing it through two
' intermediate models, V40 and V23. Each method calls the V322toV40 converter, passes that result
' to V40toV23, then hands the V23 result to V23toV20, so data reaching V20 has gone through all
' three stages. The intermediate objects are newly built on each call, with Nothing as their
' destination, and are not kept.
Namespace V322toV20.Address

    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            ' The innermost call runs first, so the whole source collection becomes a V40
            ' collection and then a V23 collection before the V20 stage sees any entry.
            Dim tmpV23DataObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList))
            destList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(tmpV23DataObject)
            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim tmpV23DataObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList))
            ' Only this last step sees destList and intStartIndex, and its Integer result is
            ' returned unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tmpV23DataObject, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV23.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

    End Class

End Namespace
