' Converts V2.3 address abbreviation data to V4.2.1 in two hops: the V3.0 convert library first
' turns the V2.3 data into V3.0 objects, then V30toV421.Address.CAbbr turns those into V4.2.1.
Namespace V23toV421.Address
	Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV421.Device.Address.CAbbrCollection
			Return V30toV421.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV421.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			Dim tmpDestList As v3.DataObjectV30.Device.Address.CAbbrCollection
			' The whole source is converted to a V3.0 collection first; intStartIndex applies only
			' to the second hop into destList.
			tmpDestList = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

			Return V30toV421.Address.CAbbr.MoveCollection(tmpDestList, destList, intStartIndex)
		End Function


		Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV421.Device.Address.CAbbr) As v4.DataObjectV421.Device.Address.CAbbr
			Dim src As v2.DataObjectV23.Device.Address.CAbbr
			src = source
			Dim tmpDest As v3.DataObjectV30.Device.Address.CAbbr
			' Nothing as the destination leaves the V3.0 converter to supply the intermediate
			' object, which exists only for this call.
			tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(src, Nothing)
			Return V30toV421.Address.CAbbr.ConvertItem(tmpDest, dest)
		End Function

	End Class
End Namespace
