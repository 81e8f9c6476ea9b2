' Converts address abbreviation entries from v2.DataObject to v4.DataObjectV53 by chaining
' V20toV23, V23toV30 and V30toV53. The methods share no state and add no mapping of their own.
Namespace V20toV53.Address
Public Class CAbbr

	Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
		Return V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
	End Function

	Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		' Only the final V30toV53 stage sees destList and intStartIndex, and its Integer result is
		' returned as is.
		Return V30toV53.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
	End Function

	Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
		Dim a20 As v2.DataObject.Device.Address.CAbbr = source
		' a2320 and a3023 are Nothing destinations for the middle stages; dest, taken ByRef,
		' reaches only the final stage.
		Dim a2320 As v2.DataObjectV23.Device.Address.CAbbr = Nothing : Dim a23 As v2.DataObjectV23.Device.Address.CAbbr = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.Address.CAbbr = Nothing
		Return V30toV53.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(a23, a3023), dest)
	End Function

End Class
End Namespace
