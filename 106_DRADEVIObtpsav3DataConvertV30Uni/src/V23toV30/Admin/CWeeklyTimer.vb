' Copies a weekly on/off timer setting from the older admin data model into the newer one, field
' by field. ConvertItem is the entry point: it fills the top-level flags and permissions itself
' and hands the per-day setting list, the lunch break and the overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The item-level helpers take the destination ByRef, create
' it when it is Nothing and return it. Callers may therefore pass an existing object to be
' updated, or Nothing to get a new one. The alias DataObjectV20 resolves to the v2 DataObjectV23
' namespace and DataObjectV23 to the v3 DataObjectV30 namespace.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObjectV23  'DataObjectV2 is V20 Set Name
Imports DataObjectV23 = DRADEVIO.bt.psa.v3.DataObjectV30  'V20 = V23 data

Namespace V23toV30.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
            ' variable, not just the return value.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch gives dest a new collection, so any settings dest held before are
                ' discarded rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime and OverTime objects of dest are passed in so they are
                ' updated in place; a Nothing one is created by the helper and assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into, not created here, so dest must already hold a
                ' Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim icnt As Integer = 0
            Dim objV23WeeklyTimerSettingCollection As New CWeeklyTimerSettingCollection

            Dim objV20WeeklyTimerSetting As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim objV23WeeklyTimerSetting As CWeeklyTimerSetting

            ' Walks the source by index so the output keeps the same order and count; three source
            ' settings give items 0 to 2 in the same order, and an empty source runs no pass and
            ' returns an empty collection.
            For icnt = 0 To objV20WeeklyTimerSettingCollection.Count - 1

                ' A fresh setting for each entry keeps the two models from sharing objects.
                objV23WeeklyTimerSetting = New CWeeklyTimerSetting

                With objV23WeeklyTimerSetting
                    objV20WeeklyTimerSetting = objV20WeeklyTimerSettingCollection(icnt)
                    .IsEnable = objV20WeeklyTimerSetting.IsEnable
                    .Week = objV20WeeklyTimerSetting.Week
                    With .OnTime
                        .Enable = objV20WeeklyTimerSetting.OnTime.Enable
                        .GmtDirection = objV20WeeklyTimerSetting.OnTime.GmtDirection
                        .Hour = objV20WeeklyTimerSetting.OnTime.Hour
                        .Minute = objV20WeeklyTimerSetting.OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = objV20WeeklyTimerSetting.OffTime.Enable
                        .GmtDirection = objV20WeeklyTimerSetting.OffTime.GmtDirection
                        .Hour = objV20WeeklyTimerSetting.OffTime.Hour
                        .Minute = objV20WeeklyTimerSetting.OffTime.Minute
                    End With

                End With
                objV23WeeklyTimerSettingCollection.Add(objV23WeeklyTimerSetting)

            Next
            Return objV23WeeklyTimerSettingCollection
        End Function

        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As CLunchTime) As CLunchTime
            If objV23LunchTime Is Nothing Then
                objV23LunchTime = New CLunchTime
            End If

            With objV23LunchTime
                .IsEnable = objV20LunchTime.IsEnable
                With .OnTime
                    .Enable = objV20LunchTime.OnTime.Enable
                    .GmtDirection = objV20LunchTime.OnTime.GmtDirection
                    .Hour = objV20LunchTime.OnTime.Hour
                    .Minute = objV20LunchTime.OnTime.Minute
                End With
                With .OffTime
                    .Enable = objV20LunchTime.OffTime.Enable
                    .GmtDirection = objV20LunchTime.OffTime.GmtDirection
                    .Hour = objV20LunchTime.OffTime.Hour
                    .Minute = objV20LunchTime.OffTime.Minute
                End With
            End With

            Return objV23LunchTime
        End Function

        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As COverTime) As COverTime
            If objV23OverTime Is Nothing Then
                objV23OverTime = New COverTime
            End If

            With objV23OverTime
                .IsEnable = objV20OverTime.IsEnable
                ' The password is copied unchanged, with no re-encoding between the models.
                .Password = objV20OverTime.Password
                .IsPasswordEnable = objV20OverTime.IsPasswordEnable
            End With

            Return objV23OverTime
        End Function


    End Class
End Namespace
