' Copies a V53 weekly timer configuration into a V30 object: the enable flag, the per-day on/off
' schedule list, the lunch-time window, the overtime settings and the two print permissions.
' ConvertItem is the entry point. It rebuilds the schedule list through ConvertList and fills the
' lunch and overtime parts through ConvertLunchTime and ConvertOverTime. Each of those reuses the
' destination sub-object when present and creates it otherwise. Values are copied across as is;
' nothing is remapped or range-checked.
Option Strict On

Namespace V53toV30.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is ByRef, so a Nothing variable passed by the caller receives the object created below.
    ''' The same instance is also returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The source list must not be Nothing because its Count is read. Both branches install
            ' a new collection, so entries already in dest are discarded rather than merged. An
            ' empty source gets a fresh empty collection, matching what ConvertList returns for
            ' zero items.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the .LunchTime member to a ByRef parameter makes VB copy it in and write it
            ' back. An existing lunch-time object is filled in place, a missing one is created,
            ' and the assignment stores the returned instance.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is filled in place, so dest must already hold a Permission object here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Returns a new collection on every call, with one new setting per source item in index order.
    ''' A three-item source runs ConvertCnt over 0, 1 and 2 and gives three entries in the same
    ''' order. An empty source runs 0 To -1, so the loop body never executes. The source list must
    ''' not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim ConvertCnt As Integer = 0
        Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim WeeklyTimerSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For ConvertCnt = 0 To sourceList.Count - 1

            WeeklyTimerSetting = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With WeeklyTimerSetting
                .IsEnable = sourceList.Item(ConvertCnt).IsEnable
                .Week = sourceList.Item(ConvertCnt).Week

                ' OnTime and OffTime belong to the newly created setting and are filled field by
                ' field. GmtDirection, Hour and Minute are not range-checked.
                With .OnTime
                    .Enable = sourceList.Item(ConvertCnt).OnTime.Enable
                    .GmtDirection = sourceList.Item(ConvertCnt).OnTime.GmtDirection
                    .Hour = sourceList.Item(ConvertCnt).OnTime.Hour
                    .Minute = sourceList.Item(ConvertCnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(ConvertCnt).OffTime.Enable
                    .GmtDirection = sourceList.Item(ConvertCnt).OffTime.GmtDirection
                    .Hour = sourceList.Item(ConvertCnt).OffTime.Hour
                    .Minute = sourceList.Item(ConvertCnt).OffTime.Minute
                End With
            End With

            dest.Add(WeeklyTimerSetting)
        Next

        Return dest

    End Function

    ''' <summary>
    ''' Uses the same reuse-or-create pattern as ConvertItem: an existing dest keeps its identity
    ''' and only its fields change. The source and its OnTime and OffTime must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Reuses or creates dest and copies three fields. Password is copied unchanged whether or not
    ''' IsPasswordEnable is set.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
