' Converts V69 weekly timer settings, their setting list, and their lunch-time and overtime parts
' to V23 in two stages through the V30 form. Each method first runs the V69toV30 converter with a
' new intermediate. It then passes that intermediate, plus the caller's destination where there is
' one, to the matching V30toV23 converter in the v3 library. The item-level methods create the V23
' destination when the caller passes Nothing, so the second stage always receives an object to
' fill.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace V69toV23.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' アイテムを変換する
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        v30 = V69toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Creating dest here, after the first stage, means the caller's ByRef variable refers to
        ' the object handed to the V23 stage, even when it arrived as Nothing.
        If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30, dest)
    End Function

    ''' <summary>
    ''' リストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>変換先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The list method takes no destination; it returns the collection the V23 stage produces.
        v30 = V69toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30)
    End Function


    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        v30 = V69toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' As in ConvertItem, dest is created before the final stage, so the caller's variable is
        ' set even when it was Nothing.
        If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        v30 = V69toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Overtime follows the same order: the V30 intermediate first, then dest is ensured, then
        ' the V23 stage fills it.
        If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30, dest)
    End Function
End Class
End Namespace
