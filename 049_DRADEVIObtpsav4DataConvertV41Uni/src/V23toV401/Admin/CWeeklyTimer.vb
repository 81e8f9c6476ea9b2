' Converts V23 weekly-timer settings to V401. Each method hands its arguments directly to the
' matching method of the V401 converter library and returns that result. The import lets the short
' CWeeklyTimerSettingCollection, CLunchTime and COverTime names mean V401 types.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace V23toV401.Admin

Public Class CWeeklyTimer

#Region " ConvertItem "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function
#End Region

#Region " ConvertList "
    ''' <summary>
    ''' The timer setting list has no destination parameter, so the converted V401 collection comes
    ''' only from the return value.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertList(source)
    End Function
#End Region

#Region " ConvertLunchTime "
    ''' <summary>
    ''' dest is passed on ByRef, so the delegated converter may replace the caller's V401 lunch-time
    ''' object.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function
#End Region

#Region " ConvertOverTime "
    ''' <summary>
    ''' Overtime settings are converted the same way, with dest forwarded by reference.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
#End Region

End Class


End Namespace
