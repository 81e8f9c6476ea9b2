' Converts V613 weekly timer settings, lunch times and overtime to V20 through two intermediate
' models, V30 and then V23. The single-object methods share one pattern: the first two stages
' start from Nothing holders, the caller's dest is created if absent, and the V23-to-V20 converter
' fills it. ConvertList instead chains the three list converters and returns the last one's
' collection.
Namespace V613toV20.Admin
	Public Class CWeeklyTimer

		Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			' This is the holder for the V30 stage. Because it starts at Nothing, the V613-to-V30
			' converter receives no existing object, and its return value is what is kept.
			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

			v30 = DataConvertV613.UnityToUnity.V613toV30.Admin.CWeeklyTimer.ConvertItem(source, v30)
			Dim v23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

			v23 = DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30, v23)
			' Because dest is ByRef, creating it here also hands the new object back to the
			' caller's variable. A dest the caller supplied is passed on unchanged.
			If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23, dest)
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' The order matters because each converter takes the collection type produced by the
			' one before it.
			Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV613.UnityToUnity.V613toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

			v30 = DataConvertV613.UnityToUnity.V613toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, v30)
			Dim v23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

			v23 = DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30, v23)
			' As in ConvertItem, a missing dest is created here so the final stage always receives
			' an object.
			If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23, dest)
		End Function

		Public Shared Function ConvertOverTime(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

			v30 = DataConvertV613.UnityToUnity.V613toV30.Admin.CWeeklyTimer.ConvertOverTime(source, v30)
			Dim v23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

			v23 = DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30, v23)
			If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23, dest)
		End Function

	End Class
End Namespace
