' Converts V4.1 address abbreviation data to V2.3 in two hops. The first hop goes from V41 to V30
' through the v4 converter, and the second from V30 to V23 through the v3 converter imported as
' DataConvertV323. The three methods follow the same pattern for a whole collection, for moving
' into an existing collection from a start index, and for a single item.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV323 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V41toV23.Address
	Public Class CAbbr
#Region " Public Methods "
		''' <remarks>一覧 In   V41  Out   V23 </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
			Dim resultList1 As DataObjectV23.Device.Address.CAbbrCollection
			Dim resultList2 As V3.DataObjectV30.Device.Address.CAbbrCollection
			' The V30 collection is built afresh from the source list and exists only for this
			' call.
			resultList2 = v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.CreateCollection(sourceList)
			resultList1 = DataConvertV323.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(resultList2)
			Return resultList1
		End Function

		''' <remarks>開始位置 In   V41  Out   V23 </remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) _
				As Integer

			Dim result1 As Integer

			Dim resultList2 As V3.DataObjectV30.Device.Address.CAbbrCollection
			' A full new V30 collection is built first. Only the V30toV23 step touches destList,
			' starting at intStartIndex, and its Integer result is returned as is.
			resultList2 = v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.CreateCollection(sourceList)
			result1 = DataConvertV323.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(resultList2, destList, intStartIndex)
			Return result1
		End Function

		''' <remarks>Direct In   V41  Out    V23</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
			Dim result1 As DataObjectV23.Device.Address.CAbbr
			Dim result2 As V3.DataObjectV30.Device.Address.CAbbr
			' Nothing as the destination makes the V41toV30 step produce its own V30 object, so
			' the caller's dest is used only by the V23 step.
			result2 = v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.ConvertItem(source, Nothing)
			result1 = DataConvertV323.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(result2, dest)
			Return result1
		End Function
#End Region
	End Class
End Namespace
