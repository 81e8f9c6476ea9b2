' Converts V20 address abbreviation data, a collection or a single entry, to V53 by running the
' V20 -> V23, V23 -> V30 and V30 -> V53 stage converters in turn.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V20toV53.Address
Public Class CAbbr

    ''' <summary>
    ''' The nested calls run innermost first, so the source is fully converted to V30 before the V53
    ''' stage builds the new collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
        Return v4.DataConvertV64.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        '20->23->30->53
        Dim objMid As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
        ' The return value and the use of intStartIndex come from the V30 -> V53 MoveCollection;
        ' destList is ByRef, so that stage is able to replace it.
        Return v4.DataConvertV64.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(objMid, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Only the final stage receives dest; the earlier ones get Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
        Return v4.DataConvertV64.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

    End Function


 End Class
End Namespace
