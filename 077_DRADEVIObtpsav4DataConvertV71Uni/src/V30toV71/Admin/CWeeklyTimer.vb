' Converts the V3.0 weekly timer settings to V7.1. ConvertItem copies the enable and permission
' switches and hands the day-by-day list, the lunch time and the overtime to ConvertList,
' ConvertLunchTime and ConvertOverTime. The list is always rebuilt as a new collection. The
' lunch-time and overtime objects already on the destination are refilled when present and created
' otherwise.
Namespace V30toV71.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Returns dest, creating it when it is Nothing. WeeklyTimerSettingList is replaced in both
        ''' branches, so entries from an earlier conversion never remain. Permission is written
        ''' into, so it must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list still gets a fresh, empty V7.1 collection instead of a call
                ' to ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed so that it is refilled in place. If it is
                ' Nothing, ConvertLunchTime creates one and this assignment stores it; OverTime on
                ' the next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Makes one new V7.1 entry per source entry, in the same order. Each entry's on and off
        ''' times, including GmtDirection, are copied field by field with no change to hour or
        ''' minute. A source with three days gives a list of three.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intPoint As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For intPoint = 0 To sourceList.Count - 1
                Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                dest.IsEnable = sourceList.Item(intPoint).IsEnable
                dest.Week = sourceList.Item(intPoint).Week

                With dest.OnTime
                    .Enable = sourceList.Item(intPoint).OnTime.Enable
                    .GmtDirection = sourceList.Item(intPoint).OnTime.GmtDirection
                    .Hour = sourceList.Item(intPoint).OnTime.Hour
                    .Minute = sourceList.Item(intPoint).OnTime.Minute
                End With
                With dest.OffTime
                    .Enable = sourceList.Item(intPoint).OffTime.Enable
                    .GmtDirection = sourceList.Item(intPoint).OffTime.GmtDirection
                    .Hour = sourceList.Item(intPoint).OffTime.Hour
                    .Minute = sourceList.Item(intPoint).OffTime.Minute
                End With
                destList.Add(dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Uses the same create-or-refill pattern as ConvertItem. OnTime and OffTime are written
        ''' into, so the CLunchTime object must already provide them.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime switch and both password settings as they are, creating dest when it
        ''' is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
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
