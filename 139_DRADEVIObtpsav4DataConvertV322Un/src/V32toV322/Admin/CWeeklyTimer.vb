' Copies a weekly timer admin setting from the v3.2 object model into the v3.22 one, field by
' field. ConvertItem is the entry point: it fills a caller-supplied or newly created destination,
' rebuilds the timer setting list through ConvertList, and hands the lunch-time and overtime
' blocks to ConvertLunchTime and ConvertOverTime. Each of those reuses the destination's existing
' sub-object when one is present. Because dest is ByRef, a caller passing Nothing gets the new
' object both back in its argument and as the return value.
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV322.Admin.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV322.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V32toV322.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Source is read without null checks, so source, its WeeklyTimerSettingList, LunchTime,
    ''' OverTime and Permission must all be non-Nothing, and dest.Permission must already exist.
    ''' Values already in dest are overwritten, not merged.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a fresh empty collection, which matches what ConvertList
            ' returns for zero items. Either way the list is replaced, so earlier entries in dest
            ' never survive.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing LunchTime is passed as the ByRef destination, so it is updated in place
            ' when present, and the result is also assigned back explicitly.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new item per source index from 0 to Count - 1, keeping
    ''' order: a source of 3 settings yields 3 items. An empty source skips the loop and returns an
    ''' empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim wearkTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To source.Count - 1

            ' A new object per iteration keeps entries from sharing state. OnTime and OffTime are
            ' written on this object's own sub-objects, so they must be non-Nothing after
            ' construction.
            wearkTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With wearkTimerSetting
                .IsEnable = source.Item(i).IsEnable
                .Week = source.Item(i).Week

                ' Each time is copied as an enable flag, GMT direction, hour and minute with no
                ' range checks, so the values pass through unchanged.
                With .OnTime
                    .Enable = source.Item(i).OnTime.Enable
                    .GmtDirection = source.Item(i).OnTime.GmtDirection
                    .Hour = source.Item(i).OnTime.Hour
                    .Minute = source.Item(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = source.Item(i).OffTime.Enable
                    .GmtDirection = source.Item(i).OffTime.GmtDirection
                    .Hour = source.Item(i).OffTime.Hour
                    .Minute = source.Item(i).OffTime.Minute
                End With

            End With
            destList.Add(wearkTimerSetting)
        Next


        Return destList
    End Function

    ''' <summary>
    ''' Uses the same reuse-or-create pattern as ConvertItem. The destination's OnTime and OffTime
    ''' sub-objects must exist, because they are written into rather than replaced.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The enable flag, password and password-enable flag are copied as-is, and the password is not
    ''' transformed.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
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
