' Converts CAbbr address data from the V23 model to the V32 model in two hops. Each method first
' runs the matching V23toV30 converter, then feeds that V30 result to the matching V30toV32
' converter, so the V32 output depends on both classes.
Namespace V23toV32.Address


	Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
			Return V30toV32.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' The whole source list is converted to an intermediate V30 collection before anything
		''' moves, so intStartIndex and the returned value are handled only by the V30toV32 step.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Return V30toV32.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' Nothing is passed as the V30 target, so dest is used only by the second hop.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
			Return V30toV32.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
		End Function

	End Class

End Namespace
