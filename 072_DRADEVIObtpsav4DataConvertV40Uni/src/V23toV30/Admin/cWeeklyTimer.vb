' Delegates V23-to-V30 conversion of weekly timer settings and their parts to the methods of the
' same name in the V30 library's weekly timer converter. The parts are the timer setting
' collection, lunch time and overtime. Each method makes one call and returns its result. The
' methods that take a destination pass the caller's ByRef dest along, while the collection method
' takes none. No state is shared between the methods, so they can be called in any order.
Namespace V23toV30.Admin

Public Class CWeeklyTimer

    ''' --------------------------------------------------------------<summary>
    ''' CWeeklyTimerインスタンスを変換して返す。 </summary>
    ''' <param name="source">CWeeklyTimerデータ(V23)</param>
    ''' <param name="dest">変換したいインスタンス(V30)</param>
    ''' <returns>CWeeklyTimerデータ(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Whole-timer conversion; whether dest is filled or replaced is decided by the library
        ' call, and this method only returns its result.
        Dim ret As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        Return ret
    End Function

    ''' --------------------------------------------------------------<summary>
    ''' CWeeklyTimerSettingCollectionのコレクションをコピーする </summary>
    ''' <param name="source">CWeeklyTimerSettingCollectionオブジェクトのコレクション(V23)</param>
    ''' <returns>変換済みCWeeklyTimerSettingCollectionのコレクション(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The setting collection is converted without a destination, so the returned collection is
        ' the only output.
        Dim ret As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        Return ret
    End Function

    ''' --------------------------------------------------------------<summary>
    ''' CLunchTimeインスタンスを変換して返す。 </summary>
    ''' <param name="source">CLunchTimeデータ(V23)</param>
    ''' <param name="dest">変換したいインスタンス(V30)</param>
    ''' <returns>CLunchTimeデータ(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time is converted on its own, so a caller can convert it separately from the full
        ' timer.
        Dim ret As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        Return ret
    End Function

#Region "「項目の変換」"
    ''' --------------------------------------------------------------<summary>
    ''' COverTimeインスタンスを変換して返す。 </summary>
    ''' <param name="source">COverTimeデータ(V23)</param>
    ''' <param name="dest">変換したいインスタンス(V30)</param>
    ''' <returns>COverTimeデータ(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime follows the same pattern; the surrounding region only groups code and does not
        ' change behaviour.
        Dim ret As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        Return ret
    End Function

#End Region

End Class
End Namespace
