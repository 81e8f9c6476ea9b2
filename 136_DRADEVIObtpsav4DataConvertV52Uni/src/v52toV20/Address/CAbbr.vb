' Converts abbreviated address entries from V52 to V20 by chaining existing converters: V52 to V30
' and V30 to V23 in this library, then V23 to V20 in the V23 conversion library. Each method
' builds the intermediate V30 and V23 objects fresh, and only the final step touches the caller's
' destination.
Imports DataObjectV52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace v52toV20.Address
	''' <summary>
	''' 変換クラス
	'''	※V52 → V20
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr

		''' <summary>
		''' Collection作成
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection

			Dim collection As DataObjectV23.Device.Address.CAbbrCollection
			Dim collection2 As DataObject.Device.Address.CAbbrCollection
			' The whole source list is converted into two temporary collections, V30 and then V23,
			' before the final V20 list is built from the second one.
			collection = UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.v52toV30.Address.CAbbr.CreateCollection(sourceList))
			collection2 = DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(collection)

			Return collection2
		End Function

		''' <summary>
		''' Collection転送
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection, _
											  ByRef destList As DataObject.Device.Address.CAbbrCollection, _
											  ByVal intStartIndex As Integer) As Integer
			Dim collection As DataObjectV23.Device.Address.CAbbrCollection
			' The V23 list is built from the entire source. The index-based move into destList and
			' the returned count both come from the V23 to V20 converter.
			collection = UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.v52toV30.Address.CAbbr.CreateCollection(sourceList))
			Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(collection, destList, intStartIndex)
		End Function

		''' <summary>
		''' 項目単位の処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.Address.CAbbr, ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr
			Dim destV23 As DataObjectV23.Device.Address.CAbbr

			Dim sourceV30 As DataObjectV30.Device.Address.CAbbr = UnityToUnity.v52toV30.Address.CAbbr.ConvertItem(source, Nothing)
			destV23 = UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(sourceV30, Nothing)
			' Only this last step receives the caller's dest, which is ByRef here and is passed
			' straight on to the final converter.
			ConvertItem = DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(destV23, dest)
		End Function

	End Class

End Namespace
