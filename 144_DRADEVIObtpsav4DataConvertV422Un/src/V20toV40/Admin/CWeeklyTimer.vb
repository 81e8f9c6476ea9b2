' Converts V20 weekly-timer data to V40: the whole timer, its setting collection, and its
' lunch-time and overtime parameters. Each method passes its value through the same-named
' V20-to-V23, V23-to-V30 and V30-to-V40 converters, innermost first. There is no shared state, so
' the methods can be called independently and in any order.
Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataTypeV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataTypeV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.Admin

Public Class CWeeklyTimer

	Public Shared Function ConvertItem(source As DataTypeV20.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataTypeV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataTypeV40.Device.AdminSetting.Permanent.CWeeklyTimer
		' The intermediate steps receive Nothing as destination, so only the final V30-to-V40 call
		' can write into the caller's dest.
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
	End Function

	Public Shared Function ConvertList(source As DataTypeV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataTypeV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		' The collection is converted as a whole at each hop, with no per-item loop or destination
		' here.
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
	End Function

	Public Shared Function ConvertLunchTime(source As DataTypeV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataTypeV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataTypeV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
		' Lunch time follows the same chain as ConvertItem, so this one parameter can be converted
		' without converting the whole timer.
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
	End Function

	Public Shared Function ConvertOverTime(source As DataTypeV20.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataTypeV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataTypeV40.Device.AdminSetting.Permanent.Parameter.COverTime
		' Overtime likewise gets Nothing for both middle destinations and the caller's dest only
		' at the V30-to-V40 step, whose return value is passed back unchanged.
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
	End Function

End Class

End Namespace
