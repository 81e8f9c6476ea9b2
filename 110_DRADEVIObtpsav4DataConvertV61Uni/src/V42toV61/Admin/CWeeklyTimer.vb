' Copies a V42 weekly timer admin setting into a V61 object, field by field. ConvertItem is the
' entry point. It reuses or creates the destination and rebuilds the setting list through
' ConvertList. It then hands the destination's current lunch time and overtime objects to
' ConvertLunchTime and ConvertOverTime, which fill them in place or create new ones. Every
' destination parameter is ByRef, so a Nothing passed in is replaced in the caller's variable as
' well as returned. Source objects and their nested parts are read without Nothing checks, so they
' must all exist.
Imports DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61
Namespace V42toV61.Admin
Public Class CWeeklyTimer
    'ConvertItem
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) _
    As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
        ' With Nothing a new V61 timer is created, and because dest is ByRef the caller's variable
        ' receives it; otherwise the existing object is filled in place and any field not assigned
        ' below keeps its value.
        If (dest Is Nothing) Then
            dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' Both branches replace the list with a new collection, never merging into the
            ' existing one; ConvertList would also give an empty collection for a count of 0, and
            ' a Nothing source list would fail on .Count.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current .LunchTime is passed as the destination so an existing object is
            ' refilled; if it is Nothing, a new one comes back and is assigned here.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            'START ----- 2017.6.29 IPA-284
            With .Permission
                ' Permission is not created here, so dest.Permission must already hold an object
                ' before these two flags are copied onto it.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
            'END ----- 2017.6.29 IPA-284
        End With

        Return dest
    End Function

    'convert WeeklyTimerSettingList
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Builds a new collection with one new item per source entry, in the same order; for
        ' example, 3 source entries give items 0, 1 and 2.
        Dim i As Integer = 0
        Dim DestItem As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim DestCollection As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        DestCollection = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' With a count of 0 the loop body never runs and an empty collection is returned.
        For i = 0 To sourceList.Count - 1
            DestItem = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With DestItem
                'convert Timer Enable
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are filled, not created, so a new CWeeklyTimerSetting must
                ' already contain both objects.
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
            'Add Array
            DestCollection.Add(DestItem)
        Next

        Return DestCollection
    End Function

    'convert Lunch Time
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
    ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same reuse rule as ConvertItem: an existing lunch time object is overwritten in place,
        ' and Nothing gets a new one that also reaches the caller through ByRef.
        If (dest Is Nothing) Then
            dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            'convert Timer Enable
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            ' OffTime is filled like OnTime, so dest.OffTime must already exist.
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With

        Return dest
    End Function

    'convert Over Time
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
    ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime follows the same reuse-or-create rule; the password is copied as-is, with no
        ' change of form.
        If (dest Is Nothing) Then
            dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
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
