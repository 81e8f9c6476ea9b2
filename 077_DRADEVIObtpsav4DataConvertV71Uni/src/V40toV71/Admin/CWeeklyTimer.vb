' Converts V40 weekly timer settings into the V71 form. ConvertItem copies the top-level flag and
' print permissions and delegates the per-day timer list, the lunch break and the overtime
' settings to ConvertList, ConvertLunchTime and ConvertOverTime. The list is always replaced by a
' newly built collection. Lunch and overtime are instead filled into the objects dest already
' holds, and each helper creates one only when it is Nothing.
Namespace V40toV71.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' 項目の移動
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

        ' When dest is Nothing a new timer is created. Its LunchTime and OverTime are passed to
        ' the helpers, which build them if they are Nothing, and their return values are assigned
        ' back.
        If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' The timer list is replaced, never merged: any entries dest held before are dropped,
            ' and an empty source leaves an empty new collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            '昼休み
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            '残業
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into, not created, so dest must already carry a Permission
            ' object.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With
        Return dest
    End Function

    ''' <summary>
    ''' タイマーコレクションを変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim retValue As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Entries are converted in order, so index i of the result matches index i of the source.
        ' Each entry gets its own new setting object with OnTime and OffTime copied field by
        ' field.
        For i = 0 To source.Count - 1
            Dim add As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            add.IsEnable = source.Item(i).IsEnable
            add.Week = source.Item(i).Week
            With add.OnTime
                .Enable = source.Item(i).OnTime.Enable
                .GmtDirection = source.Item(i).OnTime.GmtDirection
                .Hour = source.Item(i).OnTime.Hour
                .Minute = source.Item(i).OnTime.Minute
            End With
            With add.OffTime
                .Enable = source.Item(i).OffTime.Enable
                .GmtDirection = source.Item(i).OffTime.GmtDirection
                .Hour = source.Item(i).OffTime.Hour
                .Minute = source.Item(i).OffTime.Minute
            End With
            retValue.Add(add)
        Next
        Return retValue
    End Function

    ''' <summary>
    ''' 昼休み情報を変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' A supplied dest is updated in place and returned; a new lunch-time object is made only
        ' when it is Nothing, and its OnTime and OffTime must exist for the writes below.
        If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
        With dest
            .IsEnable = source.IsEnable
            'ONタイマー
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            'OFFタイマー
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 残業情報を変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are carried over together, unchanged.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
