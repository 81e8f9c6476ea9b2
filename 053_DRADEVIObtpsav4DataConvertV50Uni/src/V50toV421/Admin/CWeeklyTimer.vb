' Copies weekly timer settings from the V50 admin data model into the V421 one without changing
' any value. ConvertItem fills the caller's V421 object, or a new one when it is Nothing. It hands
' the daily setting list to ConvertList, and the lunch-time and overtime parts to ConvertLunchTime
' and ConvertOverTime, which follow the same fill-or-create pattern. The setting list is always
' rebuilt as a new collection, while the other sub-objects are updated in place, so fields these
' converters do not set keep their previous values.
Namespace V50toV421.Admin
    '------------------------------------------------------------------------------------------------
    '
    '   Class Name          : CWeeklyTimer.vb
    '   Function            : Class for converting weekly timer data from V50 to V421
    '------------------------------------------------------------------------------------------------
    Public Class CWeeklyTimer
        '============================================================================================
        '
        '   Function        : ConvertItem
        '   Parameter       : source - Source weekly timer data
        '                   : dest   - Dest weekly timer data
        '   Return Value    : CWeeklyTimer
        '   Contents        : Convert weekly timer to V421 object
        '
        '============================================================================================

        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer _
                                          ) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also ends up referring to the new object; otherwise the caller's existing object is
            ' filled in place and returned, keeping any field this method does not set.
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable

                ' Both branches give dest a newly created collection, so any settings already on
                ' dest are discarded rather than merged; an empty source yields an empty list, the
                ' same result ConvertList would give for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime of dest is passed in so that ConvertLunchTime fills it in
                ' place; only when it is Nothing is a new one created, and the result is assigned
                ' back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here; the two print permissions are written into
                ' whatever object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As Integer = 0
            Dim destList As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Items are copied in source order, one new V421 setting per source entry, so the
            ' output has exactly sourceList.Count items at matching indexes.
            For item = 0 To sourceList.Count - 1
                destItem = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(item).IsEnable
                    .Week = sourceList(item).Week

                    ' OnTime and OffTime are filled in place on the new setting rather than
                    ' replaced, each taking enable flag, GMT direction, hour and minute unchanged.
                    With .OnTime
                        .Enable = sourceList(item).OnTime.Enable
                        .GmtDirection = sourceList(item).OnTime.GmtDirection
                        .Hour = sourceList(item).OnTime.Hour
                        .Minute = sourceList(item).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(item).OffTime.Enable
                        .GmtDirection = sourceList(item).OffTime.GmtDirection
                        .Hour = sourceList(item).OffTime.Hour
                        .Minute = sourceList(item).OffTime.Minute
                    End With
                End With

                destList.Add(destItem)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                               ) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same fill-or-create contract as ConvertItem: an existing dest keeps its object
            ' identity and only the listed fields change.
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime _
                                              ) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The password and both enable flags are copied verbatim; no check or transformation
            ' is applied to the password.
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
