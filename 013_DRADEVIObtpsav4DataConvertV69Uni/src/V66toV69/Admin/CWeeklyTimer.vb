' Converts a weekly on/off timer setting from the V66 device data model to the V69 one by copying
' it field by field. ConvertItem is the entry point and fills its destination through three
' helpers. ConvertList builds the per-day schedule list, while ConvertLunchTime and
' ConvertOverTime fill the nested lunch and overtime parts. ConvertItem, ConvertLunchTime and
' ConvertOverTime create their destination when handed Nothing, so a caller may pass an existing
' V69 object to overwrite or Nothing to get a new one.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device
Namespace V66toV69.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when it starts as Nothing the caller's variable also ends up holding
        ''' the new instance that is returned. The nested source parts (the list, LunchTime,
        ''' OverTime, Permission) are read without a null check, so each is expected to be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V66.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V69.AdminSetting.Permanent.CWeeklyTimer) As V69.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New V69.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Either branch gives dest a newly built collection rather than the one it held
                ' before, and an empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V69.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's own LunchTime and OverTime as the ByRef destination lets the
                ' helpers reuse an instance that is already there. A new one is created only when
                ' it is Nothing, and the returned object is assigned back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written in place on the object dest already holds, so no new
                ' instance is created for it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V69 collection with one new setting per source entry, in the same order.
        ''' For example, three source entries give three destination entries at indexes 0 to 2, and
        ''' the V66 entries are only read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V66.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As V69.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As New V69.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For indexFrom As Integer = 0 To sourceList.Count - 1
                Dim obj As New V69.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With obj
                    .IsEnable = sourceList(indexFrom).IsEnable
                    .Week = sourceList(indexFrom).Week
                    ' OnTime and OffTime are filled in place on the time objects the new setting
                    ' already holds.
                    With .OnTime
                        .Enable = sourceList(indexFrom).OnTime.Enable
                        .GmtDirection = sourceList(indexFrom).OnTime.GmtDirection
                        .Hour = sourceList(indexFrom).OnTime.Hour
                        .Minute = sourceList(indexFrom).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(indexFrom).OffTime.Enable
                        .GmtDirection = sourceList(indexFrom).OffTime.GmtDirection
                        .Hour = sourceList(indexFrom).OffTime.Hour
                        .Minute = sourceList(indexFrom).OffTime.Minute
                    End With
                End With
                destList.Add(obj)
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Copies the enable flag and both time points (enable, GMT direction, hour, minute) one to
        ''' one, with no range check on hour or minute.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V66.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V69.AdminSetting.Permanent.Parameter.CLunchTime) As V69.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New V69.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password and its enable flag are copied exactly as stored, without transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V66.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V69.AdminSetting.Permanent.Parameter.COverTime) As V69.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New V69.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
