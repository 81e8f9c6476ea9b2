' Converts weekly timer settings, and their lunch-time and overtime parts, from V30 to V20 in two
' steps: V30 to V23 with the v4 converter, then V23 to V20 with the v2 converter. Each
' single-object method passes Nothing as the V23 destination and then makes sure the caller's V20
' destination exists before the second step. The list method chains the two list converters and
' needs no destination.
Namespace V30toV20.Admin
Public Class CWeeklyTimer
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
		' This starts as Nothing. V30toV23.CWeeklyTimer.ConvertItem replaces a Nothing ByRef
		' destination with a new V23 object, so this variable ends up holding the intermediate
		' object.
		Dim v23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
		v23Ret = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, v23Dest)
		' The allocation runs after the first step and whatever that step returned. A caller
		' passing Nothing therefore gets a fresh V20 instance in its variable, and the V23toV20
		' step always receives an existing object.
		If (dest Is Nothing) Then
			dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
		End If
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Ret, dest)
		Return ret
	End Function

	''' <summary>
	''' Each converter returns its own collection here, and the V23 collection is only an
	''' intermediate.
	''' </summary>
	Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v23Ret)
		Return ret
	End Function

	Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
		Dim v23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
		v23Ret = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, v23Dest)
		' This is the same guard as in ConvertItem: a Nothing dest becomes a new V20 lunch-time
		' object, visible to the caller through ByRef.
		If (dest Is Nothing) Then
			dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
		End If
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Ret, dest)
		Return ret
	End Function

	Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
		Dim v23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
		v23Ret = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, v23Dest)
		' A new V20 overtime object is created only when the caller passed Nothing; an existing
		' one is passed on unchanged.
		If (dest Is Nothing) Then
			dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
		End If
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Ret, dest)
		Return ret
	End Function

End Class
End Namespace
