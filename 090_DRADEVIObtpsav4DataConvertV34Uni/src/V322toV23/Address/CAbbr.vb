' Converts abbreviation address entries and their collections from the 3.22 object model to the
' 2.3 model in two stages: 3.22 to 4.0, then 4.0 to 2.3. Both stages are in the DataConvertV34
' library, so there is no 2.0 step. The 4.0 form exists only in a local between the two calls.
Option Explicit On
Option Strict On

Namespace V322toV23.Address
	''' <summary>
	''' data conversion class
	''' </summary>
	Public Class CAbbr
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) _
			As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
			' The whole source collection is converted to its 4.0 form before the 2.3 stage runs.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Address.CAbbr.CreateCollection(intermediate)
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, _
										ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
											ByVal intStartIndex As Integer) As Integer
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
			' The source is converted with CreateCollection rather than a move. Only the
			' 4.0-to-2.3 stage moves items into destList.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList)
			' intStartIndex and the Integer returned are interpreted by the 4.0-to-2.3
			' MoveCollection. destList is ByRef, so a collection it assigns reaches the caller.
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Address.CAbbr.MoveCollection(intermediate, destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr, _
										   ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) _
										As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
			' The 4.0 stage gets Nothing as its destination, so the caller's dest is left for the
			' last stage.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Address.CAbbr.ConvertItem(source, Nothing)

			' dest is ByRef and forwarded ByRef, so the caller's variable reflects any object the
			' 2.3 stage assigns.
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Address.CAbbr.ConvertItem(intermediate, dest)

		End Function
	End Class
End Namespace
