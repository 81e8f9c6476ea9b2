' Converts v3.0 address abbreviation data back down to v2.0 objects in two steps. Each method
' first calls this library's V30toV23 converter to get a v2.3 intermediate. It then passes that,
' with the caller's destination or start index, to the v2.3 library's V23toV20 converter and
' returns its result.
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Namespace V30toV20.Address
Public Class CAbbr
    Public Sub New()
    End Sub
    Public Shared Function CreateCollection( _
        ByVal sourceList As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        Dim v2List As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection _
                                                        = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v2List)
    End Function

    ''' <summary>
    ''' The whole source is converted into a new v2.3 collection before the V23toV20 MoveCollection
    ''' writes into destList from intStartIndex.
    ''' </summary>
    Public Shared Function MoveCollection( _
        ByVal sourceList As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
        ByRef destList As bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer

        Dim v2List As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection _
                                                        = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v2List, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As bt.psa.v2.DataObject.Device.Address.CAbbr) As bt.psa.v2.DataObject.Device.Address.CAbbr
        ' Passing Nothing lets the first step build its own v2.3 item, so dest is used only by the
        ' second step.
        Dim v2Item As bt.psa.v2.DataObjectV23.Device.Address.CAbbr = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v2Item, dest)
    End Function
End Class
End Namespace
