' Forwards abbreviation conversions from version 2.3 to version 3.0 unchanged, in a single step,
' to the 3.0 library's V23toV30 CAbbr converter. There is no multi-step chain and no extra mapping
' here.
Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V23toV30.Address
	Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As BRIBERIA.v2.DataObjectV23.Device.Address.CAbbrCollection) As BRIBERIA.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As BRIBERIA.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As BRIBERIA.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef here and is passed on ByRef, so a reassignment made by the callee
            ' reaches the caller. The returned integer is the callee's result.
            Return BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As BRIBERIA.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As BRIBERIA.v3.DataObjectV30.Device.Address.CAbbr) As BRIBERIA.v3.DataObjectV30.Device.Address.CAbbr
            ' dest is forwarded ByRef, so whatever object the callee leaves in it is visible to
            ' the caller as well as being returned.
            Return BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
