' Converts an administrator weekly-timer setting from the V51 data objects into the V65 ones,
' field by field. ConvertItem is the entry point. It fills or creates the V65 object, rebuilds the
' day schedule list through ConvertList, and hands the lunch-time and over-time blocks to
' ConvertLunchTime and ConvertOverTime. Each ByRef helper creates its destination when given
' Nothing and then returns it. A caller can therefore pass an existing object to update in place,
' or Nothing to get a new one.
Namespace V51toV65.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission are read
        ''' without checks, so each must be non-Nothing. dest.Permission is written into rather than
        ''' created, so the V65 object must already hold one.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The schedule list is always replaced, never merged. Zero entries give a fresh
                ' empty collection; otherwise ConvertList builds a new one. Either way, any
                ' entries already in dest are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' .LunchTime is a property passed ByRef, so VB copies it in, lets the helper
                ' replace a Nothing with a new object, and writes it back. The return value is
                ' then assigned again, which leaves the same object in place.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V65 list in source order, with one new setting per source entry; three
        ''' source entries give three settings at indexes 0 to 2. OnTime and OffTime on each new
        ''' setting are written into, not created, so the V65 setting must provide them.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ii As Integer = 0
            Dim destList As New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim data As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For ii = 0 To sourceList.Count - 1
                data = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With data
                    .IsEnable = sourceList(ii).IsEnable
                    .Week = sourceList(ii).Week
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
                destList.Add(data)
            Next
            Return destList
        End Function
        Public Shared Function ConvertLunchTime(source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password and its enable flag are copied exactly as stored, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime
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
