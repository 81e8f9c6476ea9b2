' Copies a V52 weekly timer admin setting into the V64 object model, field by field. ConvertItem
' fills the top-level timer and delegates the rest: ConvertList builds the per-day entries,
' ConvertLunchTime fills the lunch window and ConvertOverTime fills the overtime password setting.
' Each result is written back into the same dest object. The helpers that take dest ByRef create a
' new V64 object when handed Nothing and otherwise update the given one in place, so fields they
' do not touch keep whatever the caller's object already held.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV64.Admin
Public Class CWeeklyTimer

    '/// <summary>  
    '/// Convert WeeklyTimer From V5 To V6 
    '/// </summary>  
    '/// <param name="source"> WeeklyTimerV52 </param>  
    '/// <param name="dest">WeeklyTimerV64</param>  
    '/// <returns></returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so when Nothing is passed in, the caller's variable also receives the new
        ' instance, besides it being returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' source and its setting list must be non-null, since Count is read without a check.
            ' Both branches give a fresh collection that replaces any list dest already had. For
            ' Count 0, ConvertList would also return an empty one.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime (and OverTime on the next line) is handed in as dest and the
            ' returned object is assigned back. A Nothing value is therefore replaced by the
            ' object the helper builds, and an existing one is updated in place.
            .LunchTime = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest.Permission must already be non-null; only
            ' the two print flags are copied.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function
    '/// <summary>  
    '/// Convert List From V5 To V6 
    '/// </summary>  
    '/// <param name="sourceList"> CWeeklyTimerSettingCollection </param>  
    '/// <returns></returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim v6List As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim v6Item As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' Builds one new V64 entry per source entry and keeps their order: with three source
        ' entries, indices 0 to 2 produce three entries in the same positions. An empty list makes
        ' the loop run zero times and returns an empty collection.
        For i = 0 To sourceList.Count - 1
            v6Item = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With v6Item

                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are not allocated here, so the new entry must already provide
                ' them. Each one copies the enable flag, GMT direction, hour and minute unchanged.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With

            v6List.Add(v6Item)
        Next
        Return v6List
    End Function
    '/// <summary>  
    '/// Convert LunchTime From V5 To V6 
    '/// </summary>  
    '/// <param name="source"> CLunchTime V52</param>  
    '/// <param name="dest">CLunchTime V64</param>  
    '/// <returns></returns>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        ' Same in-place pattern as ConvertItem: only IsEnable and the two time points are written,
        ' and any other state in dest is left alone.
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
    '/// <summary>  
    '/// Convert OverTime From V5 To V6 
    '/// </summary>  
    '/// <param name="source"> COverTime V52</param>  
    '/// <param name="dest">COverTime V64</param>  
    '/// <returns></returns>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' Password is copied as stored, with no transformation.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
