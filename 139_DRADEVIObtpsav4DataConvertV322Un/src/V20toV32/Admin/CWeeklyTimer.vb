Imports System
Imports System.Collections.Generic


Imports DRADEVIO.bt.psa.v4.DataObjectV322

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V20toV32.Admin
    ''' <summary>
    ''' WeeklyTimer class converting from version [2.20] to [3.22]
    ''' [GUI only]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert WeeklyTimer: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">WeeklyTimer [2.20] need convert</param>
        ''' <param name="dest">WeeklyTimer [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>WeeklyTimer [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Delegates to the v3 converter straight from [2.20]. dest is ByRef, so an object the
            ' converter assigns reaches the caller.
            Dim abc As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV32.V20toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
            Return abc
        End Function

        ''' <summary>
        ''' Convert list of weekly time settings: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">list of weekly time settings [2.20] need convert</param>
        ''' <returns>list of weekly time settings [3.22]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This overload takes no dest, so the caller gets only the returned collection, and
            ' the source is passed on as is.
            Dim abc As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV32.V20toV32.Admin.CWeeklyTimer.ConvertList(source)
            Return abc
        End Function

        ''' <summary>
        ''' Convert the lunch time settings in the weekly time settings: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">the lunch time settings [2.20] need convert</param>
        ''' <param name="dest">the lunch time [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>the lunch time settings [3.22]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is converted on its own here, without the rest of the timer, and dest is
            ' forwarded ByRef.
            Dim abc As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV32.V20toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
            Return abc
        End Function

        ''' <summary>
        ''' Convert the over time settings in the weekly time settings: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">the over time settings [2.20] need convert</param>
        ''' <param name="dest">the over time settings [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>the over time settings [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Over time is likewise converted alone through the v3 converter, with dest forwarded
            ' ByRef.
            Dim abc As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV32.V20toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
            Return abc
        End Function

    End Class
End Namespace
