Imports DRADEVIO.bt.psa.v4

Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CItemLunchTime = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports CDestLunchTime = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports CItemExTime = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
Imports CDestExTime = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.Admin.CWeeklyTimer

Namespace V42toV34.Admin

	''' <summary>
	''' Convert Methods for CWeeklyTimer
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' Convert single type Weekly timer to new data version
		''' </summary>
		''' <param name="source">original data (V42)</param>
		''' <param name="dest">new data (V34)</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertItem(ByVal source As CItem, ByRef dest As CDest) As CDest
			' Forwards to the class of the same name in the 4.2 library. The CConvert alias keeps
			' this call from resolving to this method and recursing. dest is passed on by
			' reference as received.
			Return CConvert.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert Collection of single type Weekly timer to new data version
		''' </summary>
		''' <param name="sourceList">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertList(ByVal sourceList As CItemCollection) As CDestCollection
			' No destination is passed in, so the V34 collection reaches the caller only through
			' the return value.
			Return CConvert.ConvertList(sourceList)
		End Function

		''' <summary>
		''' Convert Lunchtime to new data version
		''' </summary>
		''' <param name="source">original data (V42)</param>
		''' <param name="dest">new data (V34)</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertLunchTime(ByVal source As CItemLunchTime, ByRef dest As CDestLunchTime) As CDestLunchTime
			' This is the same pass-through as ConvertItem, for the lunch time part of the timer.
			Return CConvert.ConvertLunchTime(source, dest)
		End Function

		''' <summary>
		''' Convert OverTimer to new data version
		''' </summary>
		''' <param name="source">original data (V42)</param>
		''' <param name="dest">new data (V34)</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertOverTime(ByVal source As CItemExTime, ByRef dest As CDestExTime) As CDestExTime
			' The V42 COverTime type is imported here as CItemExTime. The conversion itself is
			' done by the 4.2 library.
			Return CConvert.ConvertOverTime(source, dest)
		End Function

	End Class

End Namespace
