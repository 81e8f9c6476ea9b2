' Converts abbreviated-address data from the V23 object model to V521 by chaining two converters.
' Each method first runs the V23-to-V30 step, then feeds the V30 result into the V30-to-V521 step.
' No mapping logic or state lives here, so field mappings are changed only in those two
' converters. The hop through V30 must stay in that order.
Imports CAbbrCollectionV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
Imports CAbbrV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

Imports CAbbrCollectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
Imports CAbbrV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
Imports V23toV30Convert = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr

Imports CAbbrCollectionV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection
Imports CAbbrV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr
Imports V30toV52Convert = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Address.CAbbr

Namespace V23toV521.Address
	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.Address.CAbbr
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CAbbr
		''' <summary>
		''' Create collection from V23 to V521
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollectionV23) As CAbbrCollectionV521
			Dim CAbbrListV30 As CAbbrCollectionV30
			Dim CAbbrListV52 As CAbbrCollectionV521

			' The V30 collection is only an intermediate; it is neither returned nor kept.
			CAbbrListV30 = V23toV30Convert.CreateCollection(sourceList)

			CAbbrListV52 = V30toV52Convert.CreateCollection(CAbbrListV30)

			Return CAbbrListV52
		End Function

		''' <summary>
		''' Move collection from V23 to V521
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollectionV23, ByRef destList As CAbbrCollectionV521, ByVal intStartIndex As Integer) As Integer
			Dim CAbbrListV30 As CAbbrCollectionV30
			' The full V30 copy is built first. The V30-to-V521 step then places it into destList
			' from intStartIndex, and its integer result is returned as is.
			CAbbrListV30 = V23toV30Convert.CreateCollection(sourceList)
			Return V30toV52Convert.MoveCollection(CAbbrListV30, destList, intStartIndex)
		End Function

		''' <summary>
		''' Convert item from V23 to V521
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As CAbbrV23, ByRef dest As CAbbrV521) As CAbbrV521
			Dim otempV23 As CAbbrV23 = source
			Dim otempV30 As CAbbrV30

			' Nothing is passed as the V30 destination, so the intermediate is whatever that
			' converter returns; the caller's dest is used only in the second step.
			otempV30 = V23toV30Convert.ConvertItem(otempV23, Nothing)

			Return V30toV52Convert.ConvertItem(otempV30, dest)

		End Function
	End Class
End Namespace
