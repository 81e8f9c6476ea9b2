' Routes V23 CAbbr data straight to the V23 to V30 converter as a single step with no other
' stages. This covers building a collection, moving items into an existing collection, and
' converting one item.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.Address
    Public Class CAbbr

        Public Shared Shadows Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function
        ''' <summary>
        ''' destList is ByRef and is handed on as is. The returned integer comes directly from the
        ''' V30 MoveCollection.
        ''' </summary>
        Public Shared Shadows Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Shadows Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As psa.v3.DataObjectV30.Device.Address.CAbbr) As psa.v3.DataObjectV30.Device.Address.CAbbr
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
