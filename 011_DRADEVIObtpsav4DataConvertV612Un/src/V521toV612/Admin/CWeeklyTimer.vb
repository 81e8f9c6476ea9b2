' Converts an administrator weekly-timer setting from the V521 data objects into the V612 ones by
' copying each field across unchanged. ConvertItem fills the top-level timer itself. It hands the
' timer-setting entries to ConvertList, the lunch period to ConvertLunchTime and the overtime
' block to ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime each fill a supplied
' destination, or create one when it is Nothing, and return it.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace V521toV612.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                          As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a newly created object also reaches the caller's variable.
            ' When an existing object is passed, any field this method does not assign keeps its
            ' old value.
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' source and its WeeklyTimerSettingList must not be Nothing. Both branches replace
                ' the destination list with a new collection, so entries already in a reused dest
                ' are dropped, and an empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime is passed as the target so an existing object is reused.
                ' The return value is assigned back so that a newly created one is stored on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into rather than replaced, so dest must already carry a
                ' Permission object; only the two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                        As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim returnList As New CWeeklyTimerSettingCollection
            Dim dest As CWeeklyTimerSetting
            ' Entries are copied in source order, so index i of the result matches index i of the
            ' source; three source entries give three new objects.
            For i = 0 To sourceList.Count - 1
                ' Each entry is a new V612 object, so the result shares no setting objects with
                ' the source. OnTime and OffTime are written into, so they must exist once the
                ' object is constructed.
                dest = New CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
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
                returnList.Add(dest)
            Next
            Return returnList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As CLunchTime) As CLunchTime
            ' Like ConvertItem, this reuses a given object or creates one. OnTime and OffTime are
            ' filled in place, so they must already exist on dest.
            If dest Is Nothing Then dest = New CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then dest = New COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
