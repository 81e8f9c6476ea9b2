' Forwards V34-to-V42 conversion of the permanent weekly timer settings to
' DataConvertV42.UnityToUnity.V34toV42.Admin.CWeeklyTimer. ConvertItem handles the whole timer
' object, ConvertList its collection of timer settings, and ConvertLunchTime and ConvertOverTime
' the lunch and overtime parameter objects. Each wrapper passes its arguments through unchanged,
' adds no checks of its own and returns exactly what the delegate returns.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4

Namespace V34toV42.Admin

    '----------------------------------------------------------------------
    '   TimerSetting
    '----------------------------------------------------------------------
    <ComVisible(False)> _
    Public Class CWeeklyTimer

        '======================================================================
        '   Convert item
        '======================================================================
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Operates on the whole CWeeklyTimer object, while the methods below each take one of
            ' its parameter types.
            Return DataConvertV42.UnityToUnity.V34toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        '======================================================================
        '   Convert list
        '======================================================================
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Returns a V42 CWeeklyTimerSettingCollection as built by the delegate; there is no
            ' destination argument, so an existing V42 list cannot be passed in through this call.
            Return DataConvertV42.UnityToUnity.V34toV42.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        '======================================================================
        '   Convert LunchTime Item
        '======================================================================
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch and overtime parameters have their own entry points, so a caller can convert
            ' one of them into an existing V42 object passed as dest.
            Return DataConvertV42.UnityToUnity.V34toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        '======================================================================
        '   Convert OverTime Item
        '======================================================================
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                             ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV42.UnityToUnity.V34toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
