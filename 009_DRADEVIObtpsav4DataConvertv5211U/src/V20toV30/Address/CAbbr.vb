' Converts abbreviation data from the v2 object model to the v3.0 one in two hops. Each method
' first runs the V20toV23 converter to get the DataObjectV23 form, then hands that to the V23toV30
' converter in this library and returns its result. None of these methods converts anything
' itself.
Namespace V20toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The intermediate list is built in full before the move. The start index and the destList
    ''' reference go straight to the V23toV30 MoveCollection, and its integer result is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim _sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(_sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim v23Source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = source
        Dim v23Target As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
        ' v23Target starts as Nothing and is taken from the first step's return value. dest is
        ' then passed ByRef to the second step, so anything that step assigns to it reaches the
        ' caller.
        v23Target = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(v23Source, v23Target)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v23Target, dest)
    End Function

End Class
End Namespace
