' Converts V20 weekly-timer data to V30: the whole timer, its list of per-day settings, and the
' lunch-time and overtime parts. Every method runs the matching V20-to-V23 converter with Nothing
' as its destination, then the matching V23-to-V30 converter. The caller's dest, when there is
' one, goes only to that second step.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>コンバート後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            'V20からV23へ
            Dim objV23Class As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            'V23からV30へ
            Dim objV30Class As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V23toV30.Admin.CWeeklyTimer.ConvertItem(objV23Class, dest)
            ' The caller's dest went ByRef only to the V23-to-V30 step, so any object that step
            ' assigns to it is what the caller sees.
            Return objV30Class
        End Function

        ''' <summary>
        ''' WeeklyTimerSetting[]のコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>コンバート後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            ' The setting collection has no destination parameter; the V23 list built here is the
            ' only input to the next step.
            Dim objV23Class As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            ' Only the V30 step's output leaves this method; the intermediate V23 collection is
            ' not returned.
            Dim objV30Class As CWeeklyTimerSettingCollection = V23toV30.Admin.CWeeklyTimer.ConvertList(objV23Class)
            ' The result is a V30 CWeeklyTimerSettingCollection, resolved through the Parameter
            ' import.
            Return objV30Class
        End Function

        ''' <summary>
        ''' LunchTimeのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>コンバート後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            'V20からV23へ
            Dim objV23Class As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            'V23からV30へ
            Dim objV30Class As CLunchTime = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objV23Class, dest)
            ' Lunch time follows the same two-step order. dest is shared with the V30 step only,
            ' and Nothing is used at the V23 stage.
            Return objV30Class
        End Function

        ''' <summary>
        ''' OverTimeのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>コンバート後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            'V20からV23へ
            Dim objV23Class As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            'V23からV30へ
            Dim objV30Class As COverTime = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objV23Class, dest)
            ' Overtime uses the same two-step chain. Changing the order would hand a V20 object to
            ' a converter that takes V23 types, which Option Strict typing would not compile.
            Return objV30Class
        End Function
    End Class
End Namespace
