Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.Address

''' <summary>
''' Provides methods to convert CAbbr data objects to V2.0 format.
''' </summary>
Public Class CAbbr

#Region "CreateCollection"
    ''' <summary>Creates a new collection and converts the data from V3.0 to V2.0 format.</summary>
    ''' <param name="sourceList">The collection of V3.0 items to convert</param>
    ''' <returns>The collection of converted V2.0 items</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection
        ' Despite the V30toV20 name, there is no direct mapping here. Data passes through V2.3
        ' first, using this library's V30toV23 converter and then the v2 library's V23toV20
        ' converter.
        Dim destList As Device.Address.CAbbrCollection
        Dim tempItemCol As v2.DataObjectV23.Device.Address.CAbbrCollection

        tempItemCol = V30toV23.Address.CAbbr.CreateCollection(sourceList)
        destList = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(tempItemCol)

        Return destList
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>Moves the new collection and converts the data from V3.0 to V2.0 format.</summary>
    ''' <param name="sourceList">The collection of V3.0 items to convert</param>
    ''' <param name="destList">The collection of converted V2.0 converted items</param>
    ''' <param name="intStartIndex">The source collections start index</param>
    ''' <returns>The position to continue</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intNextIndex As Integer
        Dim tempItemCol As v2.DataObjectV23.Device.Address.CAbbrCollection

        ' The full V3.0 list is converted to V2.3 before intStartIndex is applied, and the index
        ' refers to that intermediate list.
        tempItemCol = V30toV23.Address.CAbbr.CreateCollection(sourceList)
        intNextIndex = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tempItemCol, destList, intStartIndex)

        Return intNextIndex
    End Function
#End Region

#Region "Item"
    ''' <summary>Converts the data from V3.0 to V2.0 format of a single CAbbr item.</summary>
    ''' <param name="source">The V3.0 item to convert.</param>
    ''' <param name="dest">The converted V2.0 item</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr
        ' The inner call gets Nothing because dest is a V2.0 object. Only the outer V2.3-to-V2.0
        ' call sees dest.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function
#End Region

End Class
End Namespace
