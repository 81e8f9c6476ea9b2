' Converts weekly timer settings from the v2.3 object model to v4.2, covering the timer itself,
' its setting collection and the lunch and overtime parts. Every method hands its arguments to the
' same-named method of the v4 class V23toV42.Admin.CWeeklyTimer and returns the result unchanged.
' Methods that take a ByRef dest also store the result in the caller's variable, while ConvertList
' gets its target from the source alone.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.Common

Imports System.Windows

Namespace V23toV42.Admin
Public Class CWeeklyTimer
#Region "アイテム変換"
    ''' <summary>
    ''' WeeklyTimerアイテム変換
    ''' </summary>
    ''' <param name="source">移行元WeeklyTimer</param>
    ''' <param name="dest">移行先WeeklyTimer</param>
    ''' <returns>移行先WeeklyTimer</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The delegated result replaces the caller's dest reference as well as being returned.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        Return dest
    End Function
#End Region

#Region "CWeeklyTimerSettingCollection変換"
    ''' <summary>
    ''' WeeklyTimerの変換
    ''' </summary>
    ''' <param name="source">移行元WeeklyTimerページ2</param>
    ''' <returns>移行先WeeklyTimerページ2</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Only the source collection is passed, so the target collection comes entirely from the
        ' delegated converter.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.Admin.CWeeklyTimer.ConvertList(source)
        Return dest
    End Function
    ''' <summary>
    ''' WeeklyTimerの変換(Lunch)
    ''' </summary>
    ''' <param name="source">移行元WeeklyTimer(lunch)</param>
    ''' <returns>移行先WeeklyTimer(lunch)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Lunch time settings are converted separately from the main timer; dest is ByRef, so the
        ' caller's variable is updated to the returned object.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        Return dest
    End Function
    ''' <summary>
    ''' WeeklyTimerの変換(OverTime)
    ''' </summary>
    ''' <param name="source">移行元WeeklyTimer(OverTime)</param>
    ''' <returns>移行先WeeklyTimer(OverTime)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Same pattern as the lunch conversion, applied to the overtime settings.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        Return dest
    End Function

#End Region
End Class
End Namespace
