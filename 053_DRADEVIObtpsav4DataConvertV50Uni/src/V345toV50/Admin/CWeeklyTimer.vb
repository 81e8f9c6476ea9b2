' Copies a V345 weekly-timer admin setting into its V50 counterpart, field by field. ConvertItem
' is the entry point. It fills a V50 object that the caller supplies or that it creates, and it
' hands the schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. ConvertLunchTime and ConvertOverTime use the same fill-or-create pattern. No
' state is shared between calls: each method reads only its source argument and writes only into
' its result.
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V345toV50.Admin
    ''' <summary>
    ''' Weekly Timer Convert Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a caller that passes Nothing gets the new object both through the
        ''' argument and as the return value. Neither source nor its WeeklyTimerSettingList may be
        ''' Nothing, since the list's Count is read without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer _
                         , ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
                         ) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so any settings already in dest's list
                ' are replaced rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's own LunchTime lets an existing object be updated in place. A new
                ' one is built only when it is Nothing, and the result is written back to the
                ' property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is never created here, so dest must already hold a Permission object
                ' before these writes.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh V50 collection with one new setting per source entry, in the same order,
        ''' and an empty source gives an empty collection. For example, a source with two entries
        ''' yields two new settings whose on and off hour and minute values match the originals.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ii As Integer = 0
            Dim wTS As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For ii = 0 To sourceList.Count - 1
                Dim wT As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With wT
                    .IsEnable = sourceList(ii).IsEnable
                    .Week = sourceList(ii).Week
                    ' OnTime and OffTime are written into, not assigned, so a new
                    ' CWeeklyTimerSetting must already carry both sub-objects.
                    With .OnTime
                        .Enable = sourceList(ii).OnTime.Enable
                        .GmtDirection = sourceList(ii).OnTime.GmtDirection
                        .Hour = sourceList(ii).OnTime.Hour
                        .Minute = sourceList(ii).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(ii).OffTime.Enable
                        .GmtDirection = sourceList(ii).OffTime.GmtDirection
                        .Hour = sourceList(ii).OffTime.Hour
                        .Minute = sourceList(ii).OffTime.Minute
                    End With

                End With
                wTS.Add(wT)
            Next
            Return wTS
        End Function

        ''' <summary>
        ''' Copies the enable flag and the four fields of both OnTime and OffTime. OnTime and
        ''' OffTime on dest must already exist, because they are written into directly.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                 , ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                 ) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                .OnTime.Enable = source.OnTime.Enable
                .OnTime.GmtDirection = source.OnTime.GmtDirection
                .OnTime.Hour = source.OnTime.Hour
                .OnTime.Minute = source.OnTime.Minute
                .OffTime.Enable = source.OffTime.Enable
                .OffTime.GmtDirection = source.OffTime.GmtDirection
                .OffTime.Hour = source.OffTime.Hour
                .OffTime.Minute = source.OffTime.Minute
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the overtime enable flag, password and password-enable flag unchanged into a
        ''' reused or new V50 object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime _
            , ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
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
