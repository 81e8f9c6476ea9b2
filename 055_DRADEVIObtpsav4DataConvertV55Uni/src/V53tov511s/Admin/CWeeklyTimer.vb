' Converts a v53 weekly timer setting into its v511s form by copying field values, with no value
' rewritten along the way. ConvertItem is the entry point: it sets the destination's enable flag,
' rebuilds the per-day setting list through ConvertList, fills the lunch-time and overtime parts
' through ConvertLunchTime and ConvertOverTime, and copies the two permission flags. A ByRef
' destination is created when the caller passes Nothing, and that same object is both stored in
' the caller's variable and returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace V53tov511s.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Precondition: source and its setting list, LunchTime, OverTime and Permission must be
        ''' non-Nothing, since each is read without a check; dest.Permission must already exist,
        ''' because it is written through but never created here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty collection; both branches replace
                ' whatever list dest held before, so no old entries survive.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing sub-objects of dest are passed in so they are filled in place; when
                ' one is Nothing the helper creates it, and the result is assigned back.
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
        ''' Builds a new collection with one converted setting per source item, in the same index
        ''' order, so item 0 of the result matches item 0 of the source. OnTime and OffTime are
        ''' written through, not created, so the v511s setting's constructor must supply them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ii As Integer = 0
            Dim c As New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' For a list with Count 3 the loop runs for 0, 1 and 2; with Count 0 it runs no times
            ' and an empty collection is returned.
            For ii = 0 To sourceList.Count - 1
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList.Item(ii).IsEnable
                    .Week = sourceList.Item(ii).Week
                    With .OnTime
                        .Enable = sourceList.Item(ii).OnTime.Enable
                        .GmtDirection = sourceList.Item(ii).OnTime.GmtDirection
                        .Hour = sourceList.Item(ii).OnTime.Hour
                        .Minute = sourceList.Item(ii).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(ii).OffTime.Enable
                        .GmtDirection = sourceList.Item(ii).OffTime.GmtDirection
                        .Hour = sourceList.Item(ii).OffTime.Hour
                        .Minute = sourceList.Item(ii).OffTime.Minute
                    End With
                End With
                c.Add(dest)
            Next
            Return c
        End Function

        ''' <summary>
        ''' Copies the enable flag and the four fields of both the start and end times unchanged;
        ''' dest.OnTime and dest.OffTime must already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, password and password-enable flag as they are, with no
        ''' check or change.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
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
