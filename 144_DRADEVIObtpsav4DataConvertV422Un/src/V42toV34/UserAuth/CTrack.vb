Imports DRADEVIO.bt.psa.v4

Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo
Imports CItemTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
Imports CDestTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
Imports CItemTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
Imports CDestTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
Imports CItemSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
Imports CDestSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.UserAuth.CTrack

Namespace V42toV34.UserAuth

	''' <summary>
	''' Convert methods for CTrack
	''' </summary>
	Public Class CTrack
		''' <summary>
		''' Create List object from CTrackInfo Collection
		''' </summary>
		''' <param name="sourceList">original data </param>
		''' <returns>New data</returns>
		Public Shared Function CreateCollection(ByVal sourceList As CItemCollection) As CDestCollection
			' Builds a V34 CTrackInfoCollection from the source. No destination is passed in, so
			' the result exists only as the return value.
			Return CConvert.CreateCollection(sourceList)
		End Function

		''' <summary>
		''' Converts and moves child elements from Collection.
		''' </summary>
		''' <param name="sourceList">original data</param>
		''' <param name="destList">new data</param>
		''' <param name="intStartIndex">Start Index need get</param>
		''' <returns>Number of conversions.</returns>
		Public Shared Function MoveCollection(ByVal sourceList As CItemCollection, _
													   ByRef destList As CDestCollection, _
													   ByVal intStartIndex As Integer) As Integer
			' destList is passed on by reference and intStartIndex is forwarded unchanged. The
			' returned count comes straight from the 4.2 library.
			Return CConvert.MoveCollection(sourceList, destList, intStartIndex)
		End Function


		''' <summary>
		''' Convert CTrackInfo.
		''' </summary>
		''' <param name="source">original data</param>
		''' <param name="dest">new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertItem(ByVal source As CItem, _
												ByVal dest As CDest) As CDest
			' dest is ByVal here, unlike the other converters, so the caller's variable is never
			' replaced. Use the returned object.
			Return CConvert.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert CTrackSetting.
		''' </summary>
		''' <param name="source">original data</param>
		''' <param name="dest">new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As CItemTrackSetting, _
												ByRef dest As CDestTrackSetting) As CDestTrackSetting
			' The tracking setting is converted by a plain pass-through to the 4.2 library.
			Return CConvert.ConvertTrackSetting(source, dest)
		End Function


		''' <summary>
		''' Convert CTypeCounter.
		''' </summary>
		''' <param name="source">original data</param>
		''' <param name="dest">new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As CItemTypeCounter, _
												  ByRef dest As CDestTypeCounter) As CDestTypeCounter
			' The type counter is passed through with dest by reference.
			Return CConvert.ConvertTypeCounter(source, dest)
		End Function

		''' <summary>
		''' Convert CSizeCounter.
		''' </summary>
		''' <param name="source">original data</param>
		''' <param name="dest">new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As CItemSizeCounter, _
												ByRef dest As CDestSizeCounter) As CDestSizeCounter
			' The size counter is passed through with dest by reference.
			Return CConvert.ConvertSizeCounter(source, dest)
		End Function

	End Class
End Namespace
