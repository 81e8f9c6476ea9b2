' Converts V41 CAbbr address entries and collections into the DataObjectV23 Address types by
' forwarding each call to UnityToUnity.V41toV23.Address.CAbbr, and holds nothing between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace V41toV23.Address

    Public Class CAbbr

        Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The V23 CAbbr is named in full for both dest and the return type because, inside this
        ''' class, a bare CAbbr means the wrapper class itself and not the data type.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
