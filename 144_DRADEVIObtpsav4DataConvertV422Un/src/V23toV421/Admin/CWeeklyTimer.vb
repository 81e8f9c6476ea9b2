' Converts V2.3 weekly-timer admin settings to V4.2.1 with no direct mapping: each method first
' produces the V3.0 equivalent through the V3.0 convert library and then hands it to the matching
' method of V30toV421.Admin.CWeeklyTimer. The whole timer, its setting collection, and its
' lunch-time and overtime parameters each follow this same two-step path, so any change to a field
' mapping belongs in one of those two libraries rather than here.
Namespace V23toV421.Admin
	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
			Dim src As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
			src = source
			Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			' The intermediate V3.0 timer is requested with Nothing as destination, so it is built
			' afresh for each call and then discarded once the V4.2.1 result is returned.
			tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(src , nothing)
			Return V30toV421.Admin.CWeeklyTimer.ConvertItem(tmpDest, dest)
		End Function

		Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
			' The setting collection has no destination argument in either hop; a new V4.2.1
			' collection comes back from the second step.
			return V30toV421.Admin.CWeeklyTimer.ConvertList(tmpDest)
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim src As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
			src = source
			Dim tmpDest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' The lunch-time parameter is converted on its own, so callers can update it without
			' converting the whole timer.
			tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(src, nothing)
			Return V30toV421.Admin.CWeeklyTimer.ConvertLunchTime(tmpDest,dest)
		End Function

		Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim src As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
			src = source
			Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(src, nothing)
			' The caller's dest is given only to the final V3.0-to-V4.2.1 call, so that is where
			' an existing V4.2.1 object can be filled.
			Return V30toV421.Admin.CWeeklyTimer.ConvertOverTime(tmpDest, dest)
		End Function

	End Class
End Namespace
