' Converts weekly timer settings, their setting list, and the lunch-time and overtime parameters
' from the v2 data model to the V69 model by chaining three existing converters: V20toV23, then
' V23toV30, then V30toV69. Each method nests the calls so that the innermost result feeds the next
' stage, and no state is kept between calls.
Namespace V20toV69.Admin
	Public Class CWeeklyTimer
		''' <summary>定時時刻データの変更</summary>
		Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer,
										   ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
			' Both intermediate stages get Nothing as their destination. The caller's dest reaches
			' only the final V30toV69 call, passed on by reference, and the returned object is
			' whatever that stage returns.
			Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertItem(
				v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
					v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>時間指定印刷許可設定のリスト変更</summary>
		Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' Lists take no destination: each stage builds a collection from the previous stage's
			' collection, and the last stage's collection is returned.
			Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertList(
				v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
					v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
		End Function

		''' <summary>昼休み設定のデータ変更</summary>
		Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime,
												ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Lunch-time settings use the same three-stage chain as ConvertItem, with dest again
			' handed only to the last stage.
			Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertLunchTime(
				v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
					v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
		End Function

		''' <summary>残業設定のデータ変更</summary>
		Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime,
											   ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
			' Overtime settings follow the identical pattern, with only the final stage seeing the
			' caller's dest.
			Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertOverTime(
				v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
					v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
		End Function
	End Class
End Namespace
