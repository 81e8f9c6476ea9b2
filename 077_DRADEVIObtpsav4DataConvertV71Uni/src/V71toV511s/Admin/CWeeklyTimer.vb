' ConvertItem fills a V511s weekly timer from a V71 one. It hands the per-day list to ConvertList
' and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, then copies the two
' permission flags itself. Each method that takes a ByRef target creates it when it is Nothing,
' fills it in place and returns it, so callers may pass either Nothing or an existing object.
' ConvertList always builds a new collection of new entries.
Namespace V71toV511s.Admin
''' <summary>
''' Converts the weekly power timer, lunch time and overtime settings from V71 to V511s.
''' </summary>
Public Class CWeeklyTimer
    ''' <summary>
    ''' The source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission members are
    ''' read without null checks, so they must all be set.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a new empty collection directly instead of going through
            ' ConvertList. Either route replaces whatever list the target held.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The target's current LunchTime and OverTime are passed in, so existing objects are
            ' updated in place. A Nothing one is created, and the returned object is assigned back
            ' in either case.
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
    ''' Builds one new entry per source entry, keeping the source order; for example, a three-entry
    ''' source yields three new entries at indexes 0 to 2. An empty source yields an empty
    ''' collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim outputList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim weeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            weeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With weeklyTimerSetting
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' Enable, GmtDirection, Hour and Minute are copied as they are, with no range
                ' check or time-zone adjustment.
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
            outputList.Add(weeklyTimerSetting)
        Next
        Return outputList
    End Function

    ''' <summary>
    ''' Copies the enable flag and the on and off times field by field into the target, creating the
    ''' target when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, the password and the password's enable flag unchanged into the
    ''' target, creating the target when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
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
