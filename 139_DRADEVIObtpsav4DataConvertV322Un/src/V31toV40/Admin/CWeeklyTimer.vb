Namespace V31toV40.Admin
	''' <summary>
	''' Each method forwards to the V40 converter of the same class name. The call is fully
	''' qualified so that it does not call itself.
	''' </summary>
	Public Class CWeeklyTimer
		''' <summary>
		''' [Method]Convert V31 item data to V40 item 
		''' </summary>
		''' <param name="source">V31 Item</param>
		''' <param name="dest">V40 Item</param>
		''' <returns>Item</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
			Dim item As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV40.UnityToUnity.V31toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)
			Return item
		End Function

		''' <summary>
		''' [Method]Convert objV20WeeklyTimerSettingCollection to collection 
		''' </summary>
		''' <param name="objV20WeeklyTimerSettingCollection">V31 collection</param>
		''' <returns>Collection</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' The V31 collection is handed over whole. Item order and an empty or null collection
			' are left to the target converter.
			Dim dest As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV40.UnityToUnity.V31toV40.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection)

			Return dest
		End Function

		''' <summary>
		''' [Method]Convert LunchTime to dest 
		''' </summary>
		''' <param name="objV20LunchTime">source LunchTime data</param>
		''' <param name="objV23LunchTime">destination LunchTime data</param>
		''' <returns>destination LunchTime data</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

			' objV23LunchTime is ByRef, so if the target converter assigns a new object, the
			' caller's variable changes too. The result is returned as given.
			Dim lunchTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV40.UnityToUnity.V31toV40.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, objV23LunchTime)

			Return lunchTime
		End Function

		''' <summary>
		''' [Method]Convert OverTime to dest 
		''' </summary>
		''' <param name="objV20OverTime">V31 OverTime data</param>
		''' <param name="objV23OverTime">dest</param>
		''' <returns>dest OverTime data</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal objV20OverTime As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
			' The same ByRef rule as in ConvertLunchTime applies to objV23OverTime.
			Dim overTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV40.UnityToUnity.V31toV40.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, objV23OverTime)

			Return overTime
		End Function
	End Class
End Namespace
