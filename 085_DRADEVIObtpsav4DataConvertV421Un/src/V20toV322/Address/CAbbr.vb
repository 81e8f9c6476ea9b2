' Converts CAbbr address data from 2.0 to 3.2.2 in three hops: 2.0 to 2.3, then 2.3 to 4.0, then
' 4.0 down to 3.2.2. Each hop is done by the same-named method of the converter for that step. No
' state is kept, and every call builds its own 2.3 and 4.0 intermediates.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Namespace V20toV322.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV322.Device.Address.CAbbrCollection
            Dim V23 As v2.DataObjectV23.Device.Address.CAbbrCollection = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Dim V40 As v4.DataObjectV40.Device.Address.CAbbrCollection = v4.DataConvertV421.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(V23)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(V40)
        End Function

        ''' <summary>
        ''' Both intermediate hops convert the whole source list before anything is written. Only
        ''' the last hop writes into destList from intStartIndex, and its count is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim V23 As v2.DataObjectV23.Device.Address.CAbbrCollection = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Dim V40 As v4.DataObjectV40.Device.Address.CAbbrCollection = v4.DataConvertV421.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(V23)

            Return v4.DataConvertV421.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(V40, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Nothing is given as the destination of both intermediate hops, so the caller's dest is
        ''' handed only to the final 4.0-to-3.2.2 step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v4.DataObjectV322.Device.Address.CAbbr) As v4.DataObjectV322.Device.Address.CAbbr
            Dim V23 As v2.DataObjectV23.Device.Address.CAbbr = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Dim V40 As v4.DataObjectV40.Device.Address.CAbbr = v4.DataConvertV421.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(V23, Nothing)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(V40, dest)
        End Function
    End Class
End Namespace
