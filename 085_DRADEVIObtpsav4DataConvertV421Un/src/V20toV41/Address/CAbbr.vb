' Provides v2.0-to-v4.1 address abbreviation conversion under this namespace by delegating every
' call unchanged to the DataConvertV41 UnityToUnity converter of the same name. No intermediate
' versions are built.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V20toV41.Address
Public Class CAbbr

#Region "Convert Method"

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
        Return DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' The Integer result and any change to destList come from the delegated MoveCollection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Return DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr
        Return DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.ConvertItem(source, dest)
    End Function

#End Region
End Class
End Namespace
