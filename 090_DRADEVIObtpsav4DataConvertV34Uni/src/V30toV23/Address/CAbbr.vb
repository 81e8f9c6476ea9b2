' Converts address abbreviation collections and items from V30 to V23 by forwarding every call to
' the same-named methods of the v3 V30toV23 Address converter, adding no logic of its own.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace V30toV23.Address
Public Class CAbbr
#Region "EComputerConvert"
	Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As CAbbrCollection
		Dim ret As CAbbrCollection
		' The call is qualified from v3 because, inside this class, the bare name CAbbr means this
		' class itself, so an unqualified call would recurse into this method.
		ret = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
		Return ret
	End Function

	Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		Dim i As Integer
		i = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
		Return i
	End Function

	Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
		Dim ret As v2.DataObjectV23.Device.Address.CAbbr
		ret = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
		Return ret
	End Function
#End Region

End Class
End Namespace
