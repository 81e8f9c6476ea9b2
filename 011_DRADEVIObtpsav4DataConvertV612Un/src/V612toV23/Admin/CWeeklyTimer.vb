' Converts weekly timer settings, their setting list, lunch time and overtime from V612 to V23
' through the V30 model. Each method converts to a new V30 object and passes it to the matching
' V30-to-V23 method.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting

Imports V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V612toV23.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Unlike the other converters here, dest is created before the second stage, so that stage
    ''' always receives an existing object to fill. Because dest is ByRef, the caller's variable
    ''' gets the new object too.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As V612.Permanent.CWeeklyTimer, ByRef dest As V23.Permanent.CWeeklyTimer) As V23.Permanent.CWeeklyTimer
        Dim convertTmp As V30.Permanent.CWeeklyTimer = V612toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        If dest Is Nothing Then dest = New V23.Permanent.CWeeklyTimer()

        Return V30toV23.Admin.CWeeklyTimer.ConvertItem(convertTmp, dest)
    End Function

    ''' <summary>
    ''' The list has no destination argument, so a new V23 collection comes from the second stage.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As V612.Permanent.Parameter.CWeeklyTimerSettingCollection) As V23.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim convertTmp As V30.Permanent.Parameter.CWeeklyTimerSettingCollection = V612toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

        Return V30toV23.Admin.CWeeklyTimer.ConvertList(convertTmp)
    End Function

    ''' <summary>
    ''' Lunch time follows the same pattern: the V30 intermediate is built fresh, and dest is
    ''' created if missing before the second stage fills it.
    ''' </summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As V612.Permanent.Parameter.CLunchTime, ByRef dest As V23.Permanent.Parameter.CLunchTime) As V23.Permanent.Parameter.CLunchTime
        Dim convertTmp As V30.Permanent.Parameter.CLunchTime = V612toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        If dest Is Nothing Then dest = New V23.Permanent.Parameter.CLunchTime()

        Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(convertTmp, dest)
    End Function

    ''' <summary>
    ''' Overtime is handled exactly like lunch time.
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As V612.Permanent.Parameter.COverTime, ByRef dest As V23.Permanent.Parameter.COverTime) As V23.Permanent.Parameter.COverTime
        Dim convertTmp As V30.Permanent.Parameter.COverTime = V612toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        If dest Is Nothing Then dest = New V23.Permanent.Parameter.COverTime()

        Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(convertTmp, dest)
    End Function
End Class
End Namespace
