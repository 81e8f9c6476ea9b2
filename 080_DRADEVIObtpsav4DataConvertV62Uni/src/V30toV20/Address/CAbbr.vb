' Converts V30 address abbreviation data down to the older V20 model by way of V23. The V30toV23
' converter runs first, and its result is fed to the V23toV20 converter. Each method is a
' stateless shared wrapper that builds a fresh V23 intermediate with Nothing as its target.
Imports V30toV23 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.Address

    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As V30.Device.Address.CAbbrCollection) As V20.Device.Address.CAbbrCollection
            Return V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V30.Device.Address.CAbbrCollection, ByRef destList As V20.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The V30 list is converted into a whole V23 collection first; intStartIndex and the
            ' integer result belong to the V23toV20 step.
            Return V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V30.Device.Address.CAbbr, ByRef dest As V20.Device.Address.CAbbr) As V20.Device.Address.CAbbr
            Return V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
