' Converts V4.0 weekly timer settings to the V3.2 classes. The whole timer, its setting list, and
' its lunch-time and overtime parameters each have their own method. Every method forwards to the
' like-named method of DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer, so the conversion
' rules and any nesting between these pieces are decided there.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Admin
    ''' <summary>
    '''  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef and passed through, so an object the delegate creates or replaces is
            ' visible to the caller as well as returned.
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Converts the full setting collection in one call; no per-item work happens in this
            ' class.
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time parameter conversion. dest is passed by reference to the delegate just as
            ' in ConvertItem.
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime parameter conversion, following the same pass-through pattern as
            ' ConvertLunchTime.
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
