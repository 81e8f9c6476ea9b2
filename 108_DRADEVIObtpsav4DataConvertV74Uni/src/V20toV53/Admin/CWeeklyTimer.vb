' Converts weekly timer settings from v2.DataObject to v4.DataObjectV53, covering the timer
' itself, its setting collection, lunch time and over time. Every method runs its value through
' V20toV23, then V23toV30, then V30toV53, and returns the last stage's result. The item-style
' methods give the two middle stages Nothing as their destination and hand the caller's ByRef dest
' only to the final stage, while ConvertList takes no destination at all. No state is shared
' between the methods, so they can be called in any order.
Namespace V20toV53.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim a20 As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
        ' a23 is the V23 form of source and is the only value carried into the V23toV30 stage.
        Dim a2320 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing : Dim a23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(a20, a2320)
        Dim a3023 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        Return V30toV53.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(a23, a3023), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The collection is converted whole at each stage, so the V30toV53 stage receives a
        ' complete V30 setting collection.
        Return V30toV53.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
		Dim a20 As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
		' Same chain for the lunch-time parameter; the V23toV30 result is passed inline, not
		' stored.
		Dim a2320 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing : Dim a23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
		Return V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(a23, a3023), dest)
	End Function

	Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim a20 As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
        ' Same chain for the over-time parameter, with dest forwarded ByRef to the final stage
        ' only.
        Dim a2320 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing : Dim a23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(a20, a2320)
        Dim a3023 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Return V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(a23, a3023), dest)
	End Function
End Class
End Namespace
