' Converts address-abbreviation data from the V20 object model to V40 by passing it through three
' single-step converters in order: V20 to V23, V23 to V30, then V30 to V40. The methods are
' stateless shared wrappers, and only the last step ever sees the caller's destination.
Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataTypeV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataTypeV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.Address

Public Class CAbbr

#Region "Collection"

	Public Shared Function CreateCollection(sourceList As DataTypeV20.Device.Address.CAbbrCollection) As DataTypeV40.Device.Address.CAbbrCollection
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
	End Function

	Public Shared Function MoveCollection(sourceList As DataTypeV20.Device.Address.CAbbrCollection, ByRef destList As DataTypeV40.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
		' Only the first two steps run here, giving a V30 collection; the V30-to-V40 step is left
		' to the move call so it can place items into the caller's existing list.
		Dim sourceNew As DataTypeV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(sourceNew, destList, intStartIndex)
	End Function

#End Region

#Region "Converter"

	Public Shared Function ConvertItem(source As DataTypeV20.Device.Address.CAbbr, ByRef dest As DataTypeV40.Device.Address.CAbbr) As DataTypeV40.Device.Address.CAbbr
		' The intermediate steps get Nothing as their destination, so only the final call can
		' write into the caller's dest.
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
	End Function

#End Region

End Class

End Namespace
