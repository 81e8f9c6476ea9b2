' Converts weekly timer settings, the timer list and the lunch-time and over-time parameters from
' v2 to V53 by chaining the V20toV23, V23toV30 and V30toV53 converters. In each item conversion
' the two intermediate steps get Nothing as their destination and the caller's dest goes only to
' the last step. ConvertList takes no destination and returns whatever the final step builds.
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV53.Admin
	''' <summary>
	''' Shared, stateless conversions; the methods do not depend on one another, so they can be
	''' called in any order.
	''' </summary>
	Public Class CWeeklyTimer
		''' <summary>
		''' ウィークリータイマー データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
			' The v2 timer becomes V23 and then V30, and V30toV53 writes it into the caller's
			' ByRef dest and returns the result.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' Converts the weekly setting collection through all three steps with no destination
		''' argument, so the V30toV53 step builds the returned V53 collection.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
		End Function

		''' <summary>
		'''ランチタイム データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Follows the pattern of ConvertItem: the V23 and V30 lunch-time conversions receive
			' Nothing, and only V30toV53 receives dest.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest
												)
		End Function

		''' <summary>
		''' オーバータイム データアイテムの変換
		''' </summary>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
			' Follows the pattern of ConvertLunchTime, using the over-time converters at each of
			' the three steps.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest
												)
		End Function


	End Class
End Namespace
