' Converts V40 weekly timer settings to V32 by delegating each of its four methods to the
' same-named class in DataConvertV40 and returning its result unchanged. The V32 and V40 Permanent
' namespaces are both imported and both hold a CWeeklyTimer type, so every type here is written
' fully qualified to avoid ambiguity.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace V40toV32.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Converts the whole timer object; dest is handed on to the V40 converter along with source.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Converts the collection of timer settings as one list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function

    ''' <summary>
    ''' Lunch time and over time sub-settings can be converted on their own through this method and
    ''' ConvertOverTime.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
