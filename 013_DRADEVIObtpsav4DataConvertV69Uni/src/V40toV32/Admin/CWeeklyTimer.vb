' Converts V40 weekly timer settings to V32 by forwarding every call to the CWeeklyTimer converter
' in the v4 V40 conversion library. ConvertItem handles a whole timer and ConvertList a collection
' of timer settings, while ConvertLunchTime and ConvertOverTime convert the lunch and overtime
' parts on their own.
Namespace V40toV32.Admin
Public Class CWeeklyTimer

	''' <summary>
	''' dest here, like dest in the lunch and overtime methods, is ByRef, so whatever the library
	''' assigns to it reaches the caller.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
									   ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
								As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

		Return v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
	End Function

	Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
									  ) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertList(sourceList)
	End Function


	Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
									   ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
										As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

		Return v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
	End Function


	Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
									   ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
										As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

		Return v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
	End Function

End Class
End Namespace
