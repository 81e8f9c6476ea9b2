' Converts address-book abbreviation entries from the V30 model down to V20 in two hops. V30 goes
' to V23 through this library's converter, then V23 goes to V20 through the V23 library's
' converter. The V23 objects exist only inside each call, and the results returned come straight
' from the second hop.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV20.Address
	Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

			Dim tempList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(tempList)

		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
									   , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
									   , ByVal intStartIndex As Integer) As Integer

			' The whole V30 list is converted to a temporary V23 collection before the V23-to-V20
			' MoveCollection uses destList and intStartIndex.
			Dim tempList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tempList, destList, intStartIndex)

		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
										ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

			Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = source
			' The V23 target starts as Nothing, so the first hop creates the intermediate entry.
			' Only the V23-to-V20 hop sees the caller's ByRef dest.
			Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tempSource, tempDest)

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tempValue, dest)

		End Function

	End Class
End Namespace
