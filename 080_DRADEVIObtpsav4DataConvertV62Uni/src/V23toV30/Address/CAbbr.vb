' Exposes the v2.3-to-v3.0 abbreviation converters under this project's V23toV30 namespace. Each
' method passes its arguments unchanged to the same-named library method and returns its result,
' adding no logic or state.
Namespace V23toV30.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' destList and intStartIndex go straight through, so the ByRef destList and the returned
    ''' Integer are those of the library call.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
    End Function
End Class
End Namespace
