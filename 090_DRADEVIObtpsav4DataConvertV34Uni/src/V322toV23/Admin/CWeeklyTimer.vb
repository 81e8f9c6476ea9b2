' Converts weekly timer settings, their setting lists, and lunch-time and overtime parameters from
' the 3.22 object model to the 2.3 model by way of the 4.0 form. Unlike the other converters in
' this group, ConvertItem, ConvertLunchTime and ConvertOverTime create an empty 2.3 destination
' when the caller passes Nothing. Because dest is ByRef, the caller's variable then holds that new
' object. ConvertList has no destination and does no such check.
Option Explicit On
Option Strict On

Namespace V322toV23.Admin
	''' <summary>
	''' data conversion class
	''' </summary>
	Public Class CWeeklyTimer

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
								ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
							 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
			' The 4.0 conversion runs before the Nothing check. If it throws, no destination
			' object is created.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
			' This guarantees the 4.0-to-2.3 converter is always handed an existing object to
			' fill. With a Nothing argument, the caller ends up holding a freshly created
			' CWeeklyTimer.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Admin.CWeeklyTimer.ConvertItem(intermediate, dest)

		End Function

		''' <summary>
		''' The list takes only the two stage calls. No destination is created or passed, so the
		''' result comes back only through the return value.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertList(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Admin.CWeeklyTimer.ConvertList(intermediate)
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
									   ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
							As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' The lunch-time 4.0 stage gets Nothing as its destination. The caller's dest is used
			' only in the final stage.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
			' The lunch-time destination is created on demand, just as in ConvertItem, so the 2.3
			' stage never receives Nothing.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Admin.CWeeklyTimer.ConvertLunchTime(intermediate, dest)

		End Function

		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
									  ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
						   As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim intermediate As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
			' The overtime destination is created on demand. Because dest is ByRef, a caller that
			' passed Nothing gets the new object back in its variable.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
			End If
			Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.Admin.CWeeklyTimer.ConvertOverTime(intermediate, dest)

		End Function
	End Class
End Namespace
