' Converts address abbreviation entries from V30 down to V20 by going through V23. The V30-to-V23
' step always creates a fresh intermediate object, and the V23-to-V20 converter then produces or
' fills the V20 result.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V30toV20.Address
	Public Class CAbbr

#Region "Method"

		Public Shared Function CreateCollection(ByVal sourceList As V30.Device.Address.CAbbrCollection) As V20.Device.Address.CAbbrCollection
			Return V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' The whole source list is converted to V23 before any entry is moved, and the returned
		''' integer comes from the V23-to-V20 stage.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V30.Device.Address.CAbbrCollection, ByRef destList As V20.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Return V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As V30.Device.Address.CAbbr, ByRef dest As V20.Device.Address.CAbbr) As V20.Device.Address.CAbbr
			Return V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
		End Function
#End Region
	End Class
End Namespace
