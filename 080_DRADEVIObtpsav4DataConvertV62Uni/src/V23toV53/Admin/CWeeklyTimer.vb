' Converts weekly timer settings from the V23 to the V53 model by chaining two converters in every
' method. The V23toV30 CWeeklyTimer in v3.DataConvertV30 produces a V30 object, which the V30toV53
' CWeeklyTimer in DataConvertV62 then turns into the V53 result. Whole timers, setting collections
' and the lunch-time and overtime blocks each follow this same two-step path, and the V30
' intermediates are discarded after use. No state is kept, so calls are independent and may come
' in any order.
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Admin
Namespace V23toV53.Admin
	''' <summary>週間タイマー設定のコンバートクラス</summary>
	''' <remarks></remarks>
	Public Class CWeeklyTimer
		''' <summary>全件を変換</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
		ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
			' The inner call gets Nothing as dest, so its V30 result is built without any caller
			' object. The caller's V53 dest is seen only by the outer call.
			Return DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
		End Function
		''' <summary>全件を変換</summary>
		''' <param name="source">変換元</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' Neither stage takes a destination. The whole V23 collection becomes a V30 collection
			' and then a V53 collection.
			Return DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
		End Function
		''' <summary>昼休み枠の設定のコンバート処理</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>設定を反映した変換先</returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
		ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Same two-step chain for the lunch-time block alone. The V30 block returned by the
			' inner call is the outer call's only input besides dest.
			Return DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
		End Function
		''' <summary>時間外枠の設定のコンバート処理</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>設定を反映した変換先</returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
		ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
			' Overtime block, converted exactly like ConvertLunchTime. The caller's dest reaches
			' only the V53 stage.
			Return DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
		End Function
	End Class
End Namespace
