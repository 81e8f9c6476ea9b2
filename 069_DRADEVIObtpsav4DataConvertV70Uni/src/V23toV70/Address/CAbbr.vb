' Converts address-book abbreviation entries and their collections from V23 to V70. Each input
' runs through the V23toV30 converter and then the V30toV70 converter, and the second result is
' returned unchanged.
Imports DRADEVIO.bt.psa
Namespace V23toV70.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV70.Device.Address.CAbbrCollection
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The source list is fully converted before destList or intStartIndex is touched. Both go
        ''' only to the V30toV70 MoveCollection, which also supplies the returned Integer.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV70.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV70.Device.Address.CAbbr) As v4.DataObjectV70.Device.Address.CAbbr
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
