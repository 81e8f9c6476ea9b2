' Converts V23 abbreviation-address data to the V40 model in two hops. Each method first runs the
' V23-to-V30 converter of the same name, then hands that V30 result to the V30-to-V40 converter.
' The V30 object exists only inside the call, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Namespace V23toV40.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV40.Device.Address.CAbbrCollection

            Return v4.DataConvertV422.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim V30 As v3.DataObjectV30.Device.Address.CAbbrCollection

            V30 = v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The V30 collection is built fresh from sourceList, so only destList, intStartIndex
            ' and the returned Integer reach the second step.
            Return v4.DataConvertV422.UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(V30, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV40.Device.Address.CAbbr) As v4.DataObjectV40.Device.Address.CAbbr

            ' Nothing is passed as the V30 destination, so the intermediate is whatever the first
            ' converter returns; the caller's dest only reaches the second step.
            Return v4.DataConvertV422.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function

    End Class
End Namespace
