' Converts V40 weekly timer settings to V32 by forwarding every call unchanged to the matching
' method of the DataConvertV40 UnityToUnity converter. The parts mirror the timer's structure: the
' whole timer, its settings collection, and its lunch time and over time sections.
Namespace V40toV32.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Converts a whole weekly timer; the source and the ByRef V32 target are handed to the
    ''' delegate exactly as received.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Converts the timer setting collection on its own and returns the V32 collection built by the
    ''' delegate.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function

    ''' <summary>
    ''' Converts only the lunch time part, with the same ByRef target form as the whole-timer
    ''' conversion.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>
    ''' Converts only the over time part; the result comes from the delegate without any change
    ''' here.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
End Class
End Namespace
