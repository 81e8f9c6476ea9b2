' Copies a V55 weekly power-timer setting into the V54 object model, with every value copied
' unchanged. ConvertItem is the entry point. It fills a destination object, creating one if
' needed, and hands the schedule list to ConvertList. It hands the lunch-time and overtime parts
' to ConvertLunchTime and ConvertOverTime, which follow the same rule of reusing a passed
' destination or creating a new one. The schedule list is the exception: it is always rebuilt as a
' new collection, never updated in place.
Namespace V55toV54.Admin
''' <summary>
''' UnityV55 -> UnityV54データ変換用クラス（WeeklyTimer）
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    ''' <summary>
    ''' UnityV54データオブジェクト
    ''' </summary>
    ''' <param name="source">UnityV55データオブジェクト</param>
    ''' <param name="dest">UnityV54データオブジェクト</param>
    ''' <returns>UnityV54データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller passes Nothing the newly created object is written
        ' back to the caller's variable as well as returned.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty V55 list still yields a fresh, empty V54 collection, so entries the
            ' destination held before are dropped either way. The V55 list must not be Nothing,
            ' because Count is read directly.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is passed in, so an existing object is updated
            ' in place; the returned object is assigned back in every case.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced: its two print flags are written into the object
            ' dest.Permission already holds, so the V54 object must supply it.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' UnityV54データオブジェクト
    ''' </summary>
    ''' <param name="sourceList">UnityV55データオブジェクト</param>
    ''' <returns>UnityV54データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' i is the index into the source list; each result entry is appended in source order, so
        ' entry i of the result corresponds to entry i of the source. For example, three V55
        ' entries give three V54 entries.
        Dim i As Integer = 0
        Dim oList As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        With oList
            For i = 0 To sourceList.Count - 1
                ' Each entry is a new V54 object. OnTime and OffTime are filled inside it rather
                ' than assigned, so they must already exist on a new CWeeklyTimerSetting.
                Dim oWeeklyTimerSetting As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With oWeeklyTimerSetting
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With

                End With
                .Add(oWeeklyTimerSetting)
            Next
        End With

        Return oList
    End Function

    ''' <summary>
    ''' UnityV54データオブジェクト
    ''' </summary>
    ''' <param name="source">UnityV55データオブジェクト</param>
    ''' <returns>UnityV54データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' This uses the same reuse-or-create rule as ConvertItem. The enable flag and the on and
        ' off times (Enable, GmtDirection, Hour, Minute) are copied verbatim, with no range check
        ' on hours or minutes.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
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
    ''' UnityV54データオブジェクト
    ''' </summary>
    ''' <param name="source">UnityV55データオブジェクト</param>
    ''' <returns>UnityV54データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The overtime password is copied as is, together with its two enable flags, using the
        ' same reuse-or-create rule.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
