' Converts weekly timer settings from V23 to V521: the whole timer item, its setting collection,
' and the lunch-time and overtime parameters. Each method is a two-step chain, V23 to V30 and then
' V30 to V521, using the matching method of each converter. The V30 types therefore appear only as
' temporaries inside a single call.
Imports DataV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DataV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DataV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports V23toV30Convert = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer
Imports V30toV52Convert = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Admin.CWeeklyTimer

Namespace V23toV521.Admin
	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.Admin.CWeeklyTimer
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CWeeklyTimer
		''' <summary>
		''' Convert Item from V23 to V521
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataV23.CWeeklyTimer, ByRef dest As DataV52.CWeeklyTimer) As DataV52.CWeeklyTimer
			Dim otempV23 As DataV23.CWeeklyTimer = source
			Dim otempV30 As DataV30.CWeeklyTimer

			' Passing Nothing means no caller object is reused at the V30 stage; only the returned
			' value is carried on.
			otempV30 = V23toV30Convert.ConvertItem(otempV23, Nothing)

			Return V30toV52Convert.ConvertItem(otempV30, dest)
		End Function

		''' <summary>
		''' Convert List from V23 to V521
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataV23.Parameter.CWeeklyTimerSettingCollection) As DataV52.Parameter.CWeeklyTimerSettingCollection
			Dim tempV30 As DataV30.Parameter.CWeeklyTimerSettingCollection
			Dim dataV52 As DataV52.Parameter.CWeeklyTimerSettingCollection

			' The V30 collection is handed straight to the second converter and then dropped.
			tempV30 = V23toV30Convert.ConvertList(source)
			dataV52 = V30toV52Convert.ConvertList(tempV30)

			Return dataV52
		End Function

		''' <summary>
		''' Convert Lunch Time from V23 to V521
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataV23.Parameter.CLunchTime, ByRef dest As DataV52.Parameter.CLunchTime) As DataV52.Parameter.CLunchTime
			Dim otempV23 As DataV23.Parameter.CLunchTime = source
			Dim otempV30 As DataV30.Parameter.CLunchTime

			' Lunch time follows the same pattern as the full item, so it can be converted on its
			' own without converting the whole timer.
			otempV30 = V23toV30Convert.ConvertLunchTime(otempV23, Nothing)

			Return V30toV52Convert.ConvertLunchTime(otempV30, dest)
		End Function

		''' <summary>
		''' Convert Over Time from V23 to V521
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataV23.Parameter.COverTime, ByRef dest As DataV52.Parameter.COverTime) As DataV52.Parameter.COverTime
			Dim otempV23 As DataV23.Parameter.COverTime = source
			Dim otempV30 As DataV30.Parameter.COverTime

			' Overtime works the same way: a V30 temporary is built from Nothing, then the
			' caller's dest goes to the V30-to-V521 step.
			otempV30 = V23toV30Convert.ConvertOverTime(otempV23, Nothing)

			Return V30toV52Convert.ConvertOverTime(otempV30, dest)
		End Function
	End Class
End Namespace
