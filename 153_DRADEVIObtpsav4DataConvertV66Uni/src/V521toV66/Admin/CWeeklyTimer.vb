' Converts a weekly on/off timer admin setting from the V521 data objects into the V66 ones, field
' by field. ConvertItem is the entry point. It fills a given or newly made V66 timer, builds a
' fresh schedule collection through ConvertList, and hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each method with a ByRef dest writes into the caller's
' object when one is given, creates one when Nothing is given, and returns that same object. The
' result can therefore be used through either the argument or the return value. Source objects are
' only read.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent

Namespace V521toV66.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A Nothing dest is replaced through ByRef, so the caller's variable also ends up
            ' pointing at the new object that is returned.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch leaves dest holding a newly created collection. Any schedule list
                ' dest already had is discarded rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the existing LunchTime lets the converter fill it in place, or create
                ' one when it is Nothing. The return value is assigned back, so the property
                ' always ends up holding the converted object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is filled in place rather than replaced, so dest must already carry a
                ' Permission object. Only the two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim buf As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim dest As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Items are appended in source order, so index i in the result matches index i in the
            ' source. For example, three source entries give three V66 entries in the same order,
            ' and an empty source gives an empty collection.
            For i = 0 To sourceList.Count - 1
                buf = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With buf
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are written into the sub-objects that a new V66 setting
                    ' already holds. Each keeps its own enable flag, GMT direction, hour and
                    ' minute.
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
                dest.Add(buf)
            Next
            Return dest
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same in-place-or-create contract as ConvertItem, so a LunchTime object
            ' passed by the caller keeps its identity.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as they are, with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
