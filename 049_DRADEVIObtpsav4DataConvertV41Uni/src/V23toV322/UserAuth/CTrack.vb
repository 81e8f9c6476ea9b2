Namespace V23toV322.UserAuth

	Public Class CTrack
		''' <summary>
		''' Convert CTrackInfoCollection object from V23 to V322
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
			' A new V322 collection is built from an intermediate V40 collection. There is no
			' destination parameter, so the return value is the only output.
			Return V40toV322.UserAuth.CTrack.CreateCollection(V23toV40.UserAuth.CTrack.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' Move data from V23 object to V322 object
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' The V23 list is first copied into a new V40 collection, which is then moved into
			' destList from intStartIndex. The return value comes unchanged from the V40toV322
			' step.
			Return V40toV322.UserAuth.CTrack.MoveCollection(V23toV40.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' Convert CTrackInfo object from V23 to V322
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo
			' dest is ByVal here, unlike the other methods. If the inner step replaces the object,
			' the caller sees it only through the return value.
			Return V40toV322.UserAuth.CTrack.ConvertItem(V23toV40.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' Convert class CTrackSetting from V23 to V322
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
			' The V40 step gets Nothing as its destination, and dest is passed only to the
			' V40toV322 step.
			Return V40toV322.UserAuth.CTrack.ConvertTrackSetting(V23toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

		End Function

		''' <summary>
		''' Convert class CTypeCounter from V23 to V322
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
			' CUser has a method with the same signature that goes through the CUser converters.
			' This one uses the CTrack converters at both steps.
			Return V40toV322.UserAuth.CTrack.ConvertTypeCounter(V23toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
		End Function

		''' <summary>
		''' Convert class CSizeCounter from V23 to V322
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
			' CUser.ConvertSizeCounter takes the same types but goes through the CUser converters.
			' This one uses the CTrack converters at both steps.
			Return V40toV322.UserAuth.CTrack.ConvertSizeCounter(V23toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
		End Function

	End Class

End Namespace
