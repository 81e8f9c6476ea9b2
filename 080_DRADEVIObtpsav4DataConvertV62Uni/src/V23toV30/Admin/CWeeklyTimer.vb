' Converts weekly timer settings from the V23 to the V30 object model by passing every call, with
' identical arguments, to the same-named CWeeklyTimer converter in
' v3.DataConvertV30.UnityToUnity.V23toV30.Admin. A caller can convert a whole timer, only its
' setting collection, or just one of its two time-frame parameter blocks. No state is held between
' calls, so the methods may be called in any order and independently of each other.
Namespace V23toV30.Admin
	''' <summary>週間タイマー設定のコンバートクラス</summary>
	''' <remarks></remarks>
	Public Class CWeeklyTimer
		''' <summary>項目を変換</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
		ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			' The V30 timer comes straight back from the delegated converter. This wrapper neither
			' checks source for Nothing nor reads or writes dest itself.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
		End Function
		''' <summary>全件を変換</summary>
		''' <param name="source">変換元</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' There is no destination argument, so the collection returned by the delegated
			' converter is the only result the caller receives.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
		End Function
		''' <summary>昼休み枠の設定のコンバート処理</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>設定を反映した変換先</returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
		ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Converts only the lunch-time block, so a caller can update that part of an existing
			' V30 timer without converting the rest. The result is passed back unchanged.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
		End Function
		''' <summary>時間外枠の設定のコンバート処理</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>設定を反映した変換先</returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
		ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			' Same pattern as ConvertLunchTime, for the overtime block. Any handling of a Nothing
			' source lives in the delegated converter.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
		End Function
	End Class
End Namespace
