Imports DRADEVIO.bt.psa.v4

Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
Imports CItemTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
Imports CDestTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
Imports CItemTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
Imports CDestTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
Imports CItemSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
Imports CDestSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.UserAuth.CUser

Namespace V42toV34.UserAuth
	Public Class CUser

		''' <summary>
		''' Create List object from CUser Collection
		''' </summary>
		''' <param name="sourceList">original data </param>
		''' <returns>New data</returns>
		Public Shared Function CreateCollection(ByVal sourceList As CItemCollection) As CDestCollection
			' Builds a V34 CUserInfoCollection from the source. The result exists only as the
			' return value.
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
		''' Convert CUserInfo.
		''' </summary>
		''' <param name="source">original data</param>
		''' <param name="dest">new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertItem(ByVal source As CItem, _
												ByVal dest As CDest) As CDest
			' dest is ByVal here, so the caller's variable is never replaced. Use the returned
			' object.
			Return CConvert.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert CAuthUserSetting.
		''' </summary>
		''' <param name="source">original data</param>
		''' <param name="dest">new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As CItemTrackSetting, _
												ByRef dest As CDestTrackSetting) As CDestTrackSetting
			' The CItemTrackSetting alias in this file names CAuthUserSetting, not CTrackSetting.
			Return CConvert.ConvertAuthUserSetting(source, dest)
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
