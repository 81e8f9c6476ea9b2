' Converts abbreviation-address data from the v20 model to the v40 model by chaining three
' single-step converters: v20 to v23, v23 to v30, then v30 to v40. Each method feeds the result of
' one step straight into the next, so a v20 object reaches v40 only after passing through both
' intermediate models. A change to either intermediate model therefore affects all three methods.
' No state is kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Diag
Imports DRADEVIO.bt.psa.v2.DataObject
Imports v2Address = DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports V20Convert = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V23Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V30Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address


Namespace V20toV40.Address

	Public Class CAbbr

		''' <summary>
		''' Create collection (v20->v40)
		''' </summary>
		Overloads Public Shared Function CreateCollection(sourceList As v2Address.CAbbrCollection) As V40.CAbbrCollection

			' The v23 collection exists only as input to the next step and is never kept or
			' returned.
			Dim obj2 As V23.CAbbrCollection = V20Convert.Address.CAbbr.CreateCollection(sourceList)
			Dim obj3 As V30.CAbbrCollection = V23Convert.Address.CAbbr.CreateCollection(obj2)
			CreateCollection = V30Convert.Address.CAbbr.CreateCollection(obj3)

		End Function


		''' <summary>
		''' Move collection (v20->v40)
		''' </summary>
		Overloads Public Shared Function MoveCollection(sourceList As v2Address.CAbbrCollection,
			ByRef destList As V40.CAbbrCollection, intStartIndex As Integer) As Integer

			' The whole source list becomes a v30 collection before the move, so destList is
			' touched only in the final step.
			Dim obj3 As V30.CAbbrCollection = V23Convert.Address.CAbbr.CreateCollection(
				V20Convert.Address.CAbbr.CreateCollection(sourceList))
			MoveCollection = V30Convert.Address.CAbbr.MoveCollection(obj3, destList, intStartIndex)

		End Function

		''' <summary>
		''' Convert item (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertItem(source As v2Address.CAbbr, ByRef dest As V40.CAbbr) As V40.CAbbr

			' v20->v23
			Dim objV23 As V23.CAbbr = Nothing
			' The result is taken from the return value; objV23 is only a Nothing placeholder
			' handed over as the target.
			Dim contV23 As V23.CAbbr = V20Convert.Address.CAbbr.ConvertItem(source, objV23)

			' v23->v30
			Dim objV30 As V30.CAbbr = Nothing
			Dim contV30 As V30.CAbbr = V23Convert.Address.CAbbr.ConvertItem(contV23, objV30)

			' v30->v40
			Return V30Convert.Address.CAbbr.ConvertItem(contV30, dest)

		End Function
	End Class
End Namespace
