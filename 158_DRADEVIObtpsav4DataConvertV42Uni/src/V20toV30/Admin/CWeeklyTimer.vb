' Converts v2 permanent admin weekly-timer data to v3.DataObjectV30 types. This covers the timer
' itself, its setting collection, and its lunch-time and over-time parameters. Every method does
' the same two steps. It calls the matching V20toV23 converter to build a v2.DataObjectV23 object,
' then passes that result to the matching V23toV30 converter in v4.DataConvertV42. Nothing is
' converted locally, so any field mapping or rule lives in those two converters.
Namespace V20toV30.Admin
	Public Class CWeeklyTimer

#Region "Convert Item"

		''' <summary>
		''' dest is passed ByRef into the second stage, so the caller's variable may be reassigned
		''' there as well as returned.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			Dim objSource As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
			Dim objTarget As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

			' The V2.3 target variable is always Nothing here. The first stage's returned object
			' is the only thing the second stage sees.
			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(objSource, objTargetV23)

			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objTargetV23Result, dest)

			Return objTarget
		End Function


#End Region

#Region "Sub ConvertList"
		''' <summary>
		''' The setting collection is converted with no destination argument. Both stages return new
		''' collections, and the caller receives only the final one.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim objTargetV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
			Dim objTarget As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(objTargetV23)
			Return objTarget
		End Function

		''' <summary>
		''' Follows the same two-stage pattern for the lunch-time parameter, starting the
		''' intermediate V2.3 object as Nothing.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim objSource As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
			Dim objTarget As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(objSource, objTargetV23)

			' dest is forwarded by reference, so what the caller finds in dest afterwards depends
			' on the V23toV30 ConvertLunchTime.
			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objTargetV23Result, dest)

			Return objTarget
		End Function

		''' <summary>
		''' Follows the same two-stage pattern for the over-time parameter.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim objSource As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
			Dim objTarget As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

			' If the first stage returns Nothing for its V2.3 result, that Nothing is what the
			' second stage receives.
			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(objSource, objTargetV23)

			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objTargetV23Result, dest)

			Return objTarget
		End Function

#End Region

	End Class
End Namespace
