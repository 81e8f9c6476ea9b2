' Converts V53 weekly timer settings, their setting collections, lunch time and overtime values to
' V23. Each method first runs the V53-to-V30 converter, then hands its result to the V30-to-V23
' converter from the v3 library. The single-object methods create the V23 destination when the
' caller passes Nothing, so the final stage always receives a non-Nothing destination.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports v53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace V53toV23.Admin
Public Class CWeeklyTimer

    #Region "WeeklyTimer"
    Public Shared Function ConvertItem(source As v53.CWeeklyTimer, ByRef dest As V23.CWeeklyTimer) As V23.CWeeklyTimer
		Dim v53WeeklyTimer As v53.CWeeklyTimer = source
		Dim v30WeeklyTimer As V30.CWeeklyTimer = Nothing
		Dim v30Result As V30.CWeeklyTimer = V53toV30.Admin.CWeeklyTimer.ConvertItem(v53WeeklyTimer, v30WeeklyTimer)
		' Because dest is ByRef, the new object created here also appears in the caller's
		' variable, not just in the return value.
		If dest Is Nothing Then
			dest = New V23.CWeeklyTimer
		End If
		Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30Result, dest)
    End Function

    Public Shared Function ConvertList(sourceList As v53.Parameter.CWeeklyTimerSettingCollection) As V23.Parameter.CWeeklyTimerSettingCollection
		' Collection conversion has no destination parameter, so no object is pre-created here.
		Dim v30List As V30.Parameter.CWeeklyTimerSettingCollection = V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
		Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30List)
    End Function
    #End Region

    #Region "LunchTime"
    Public Shared Function ConvertLunchTime(source As v53.Parameter.CLunchTime, ByRef dest As V23.Parameter.CLunchTime) As V23.Parameter.CLunchTime
		Dim v53LunchTime As v53.Parameter.CLunchTime = source
		Dim v30LunchTime As V30.Parameter.CLunchTime = Nothing
		Dim v30Result As V30.Parameter.CLunchTime = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(v53LunchTime, v30LunchTime)
		' This is the same guard as for the weekly timer: a Nothing dest is replaced with a new
		' lunch time object before the final stage runs.
		If dest Is Nothing Then
			dest = New V23.Parameter.CLunchTime
		End If
		Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30Result, dest)
    End Function
    #End Region

    #Region "OverTime"
    Public Shared Function ConvertOverTime(source As v53.Parameter.COverTime, ByRef dest As V23.Parameter.COverTime) As V23.Parameter.COverTime
		Dim v53OverTime As v53.Parameter.COverTime = source
		Dim v30OverTime As V30.Parameter.COverTime = Nothing
		Dim v30Result As V30.Parameter.COverTime = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(v53OverTime, v30OverTime)
		' The overtime conversion uses the same guard, so the caller's ByRef variable holds the
		' created object afterwards.
		If dest Is Nothing Then
			dest = New V23.Parameter.COverTime
		End If
		Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30Result, dest)
    End Function
    #End Region

End Class
End Namespace
