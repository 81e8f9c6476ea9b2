' Converts V30 Abbr objects and collections to V2.3 form by passing each call's arguments
' unchanged to the same-named method of the DataConvertV30 V30toV23 CAbbr converter, so results,
' counts and null handling are that converter's.
Imports sc = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports da = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports ac = DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports app = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports cv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports v2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V30toV23.Address
Public Class CAbbr
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

		Return cv30.Address.CAbbr.CreateCollection(sourceList)
	End Function

	''' <summary>
	''' destList is ByRef and passed straight on, so a collection the callee creates or replaces
	''' reaches the caller.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

		Return cv30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
	End Function

	''' <summary>
	''' dest is ByRef, so an object the callee assigns to it reaches the caller alongside the return
	''' value.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

		Return cv30.Address.CAbbr.ConvertItem(source, dest)
	End Function

End Class
End Namespace
