' Converts a v72 weekly-timer admin setting into its v60 counterpart by copying values across.
' ConvertItem is the entry point: it fills the destination, creating it when the caller passes
' Nothing. It rebuilds the per-day list through ConvertList and hands lunch time and overtime to
' ConvertLunchTime and ConvertOverTime. Each helper takes its destination ByRef, so a newly
' created object reaches the caller's variable as well as the return value. No value is
' reinterpreted on the way; each one is assigned as is.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent

Namespace V72toV60.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert from v72 to v60
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
                         ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

            ' An existing destination is updated in place, so any of its fields not assigned below
            ' keep their prior values.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches end with a fresh collection that replaces the destination's old
                ' list outright, so an empty source gives an empty list rather than keeping old
                ' entries.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed ByRef as the target. Because it is a property,
                ' VB copies it in and writes it back after the call, and the returned object is
                ' then assigned again here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not recreated: only FaxPrint and PcPrint on the destination's
                ' existing Permission object are overwritten.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new v60 collection with one setting per source entry, in the same order. For
        ''' example, three source entries at indices 0 to 2 give three settings in that order. With
        ''' an empty source the loop 0 To -1 runs zero times and an empty collection is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim listTarget As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For index = 0 To sourceList.Count - 1
                Dim item As New CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    ' The OnTime and OffTime blocks copy the same four fields into the sub-objects
                    ' of the new item, without range checks on Hour or Minute.
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With

                End With

                listTarget.Add(item)

            Next

            Return listTarget


        End Function

        ''' <summary>
        ''' Convert from v72 to v60
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                         ByRef dest As CLunchTime) As CLunchTime

            ' As in ConvertItem, a target is created only when none was passed; an existing one is
            ' overwritten field by field.
            If dest Is Nothing Then
                dest = New CLunchTime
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
        ''' Convert from v72 to v60
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime _
                                        ) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The password and its enable flag are copied unchanged; nothing else on the overtime
            ' object is touched.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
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
