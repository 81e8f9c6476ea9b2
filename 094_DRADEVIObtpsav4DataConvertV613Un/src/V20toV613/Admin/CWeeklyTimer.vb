' Converts weekly timer settings, their lunch-time and overtime parameters, and the timer setting
' collection from the version 2.0 data objects to the version 6.1.3 data objects. No field is
' mapped here. Each method nests three one-step converters (2.0 to 2.3, 2.3 to 3.0, 3.0 to 6.1.3),
' and the innermost call's result feeds the next. The two intermediate steps are given Nothing as
' their destination, so only the last step ever sees the caller's object.
Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V20toV613.Admin
	Public Class CWeeklyTimer
		''' <summary>
		''' The 2.3 and 3.0 objects come from the inner steps, which get Nothing for dest. The
		''' caller's dest is passed ByRef only into the 3.0 to 6.1.3 step, and the returned object
		''' is whatever that step returns.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As BRIBERIA.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As BRIBERIA.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
			Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertItem(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' There is no destination parameter, so each step returns a new collection that becomes
		''' the next step's input.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As BRIBERIA.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As BRIBERIA.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertList(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
		End Function

		''' <summary>
		''' Follows the same chain as ConvertItem, with Nothing for the intermediate destinations
		''' and dest used only in the last step.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As BRIBERIA.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As BRIBERIA.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertLunchTime(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
		End Function

		Public Shared Function ConvertOverTime(ByVal source As BRIBERIA.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As BRIBERIA.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
			Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertOverTime(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
		End Function
	End Class
End Namespace
