' Copies a V66 weekly timer admin setting into the V512s object model, field by field. ConvertItem
' is the entry point. It fills or creates the destination, then hands the per-day setting list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. Each of
' those helpers receives the destination's existing sub-object, so that object is filled in place
' when it is present. Every value is carried over unchanged, including times, GMT direction and
' the overtime password, and nothing is validated or converted.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV512s.Admin

Namespace V66toV512s.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing, the newly created object is handed
            ' back through the argument as well as through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches leave a brand-new collection in dest, so any settings already in
                ' dest's list are discarded rather than merged. The empty case only skips the
                ' loop.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property .LunchTime ByRef makes VB copy the value in and write it
                ' back after the call. A Nothing lunch-time object is therefore replaced by the
                ' one ConvertLunchTime creates, and the same holds for OverTime.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written in place, not replaced, so dest.Permission must already be
                ' non-Nothing here. Only the two print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                                                                    As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim currentpos As Integer = 0
            Dim ret As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Entries are converted by index, so the result keeps the source order and count.
            For currentpos = 0 To sourceList.Count - 1
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(currentpos).IsEnable
                    .Week = sourceList(currentpos).Week

                    ' OnTime and OffTime are filled inside the freshly constructed setting, so
                    ' these sub-objects come from its constructor and only their four fields are
                    ' set here.
                    With .OnTime
                        .Enable = sourceList(currentpos).OnTime.Enable
                        .GmtDirection = sourceList(currentpos).OnTime.GmtDirection
                        .Hour = sourceList(currentpos).OnTime.Hour
                        .Minute = sourceList(currentpos).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(currentpos).OffTime.Enable
                        .GmtDirection = sourceList(currentpos).OffTime.GmtDirection
                        .Hour = sourceList(currentpos).OffTime.Hour
                        .Minute = sourceList(currentpos).OffTime.Minute
                    End With
                End With
                ret.Add(dest)
            Next

            Return ret
        End Function
        '(CWeeklyTimer)
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                  ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' A non-Nothing dest is updated in place, which is how ConvertItem refills the
            ' lunch-time object it already holds.
            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                  ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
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
