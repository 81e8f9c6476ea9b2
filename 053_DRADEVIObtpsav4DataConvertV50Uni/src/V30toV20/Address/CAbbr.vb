' Converts address abbreviation data from the V30 object model back to the older V20 model in two
' steps. This library's converter takes V30 to V23, and the V23 library's converter takes V23 to
' V20. Nothing is kept between calls.
Namespace V30toV20.Address
	Public Class CAbbr


		''' <summary>
		''' The whole list goes V30 to V23 and then V23 to V20.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(intermediate)
		End Function


		''' <summary>
		''' The full list is converted to V23 first. Only the V23-to-V20 step sees destList and
		''' intStartIndex, and it supplies the returned Integer.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(intermediate, destList, intStartIndex)
		End Function


		''' <summary>
		''' The V23 step gets Nothing as its destination, and dest, possibly Nothing, is passed
		''' unchanged to the V20 step.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(intermediate, dest)
		End Function
	End Class
End Namespace
