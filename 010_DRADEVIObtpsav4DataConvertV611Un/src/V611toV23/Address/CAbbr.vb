' Converts V611 abbreviated-address data to V23 in two stages: each method first converts to V30
' with V611toV30.Address.CAbbr, then passes that intermediate result to the matching V30toV23
' method.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V611toV23.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
            Dim work1 = V611toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV23.Address.CAbbr.CreateCollection(work1)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' The whole source list is converted before the move, so intStartIndex and the
            ' returned count follow the rules of the V30toV23 MoveCollection.
            Dim work1 = V611toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV23.Address.CAbbr.MoveCollection(work1, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
            ' The intermediate object is always new, because Nothing is passed here; only the
            ' second step can fill the caller's dest.
            Dim work1 = V611toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return V30toV23.Address.CAbbr.ConvertItem(work1, dest)
        End Function

    End Class
End Namespace
