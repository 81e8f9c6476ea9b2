' Copies the weekly timer admin settings from the V67 data object into the V72 one. ConvertItem
' fills the destination or creates it, then hands the setting list to ConvertList and the lunch
' and overtime blocks to ConvertLunchTime and ConvertOverTime. For those two blocks it passes the
' destination's own sub-objects, so existing ones are filled in place. Each converter follows the
' same pattern: create the target if it is Nothing, assign field by field, return the target.
' ConvertList always builds a new collection instead of reusing one.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent

Namespace V67toV72.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a newly created instance also reaches the caller's variable as
            ' well as being returned.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Count is read directly, so source.WeeklyTimerSettingList must not be Nothing.
                ' Both branches replace whatever list dest already held; entries are never merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList( _
                        source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed ByRef, so it is updated in place. If it is
                ' Nothing, ConvertLunchTime creates one, and that instance is written back here.
                .LunchTime = ConvertLunchTime( _
                    source.LunchTime, _
                    .LunchTime)
                .OverTime = ConvertOverTime( _
                source.OverTime, _
                .OverTime)
                ' Permission itself is not reassigned; only FaxPrint and PcPrint are copied into
                ' the object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds one new V72 entry per source entry, in source order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim retInstance As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' With a Count of 0 the range is 0 To -1, so the loop body never runs and an empty
            ' collection is returned.
            For i = 0 To sourceList.Count - 1 Step 1
                ' OnTime and OffTime are copied field by field into the new entry's own
                ' sub-objects. The source sub-objects are not assigned across.
                Dim lisvalue As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                lisvalue.IsEnable = sourceList.Item(i).IsEnable
                lisvalue.Week = sourceList.Item(i).Week
                With lisvalue
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                retInstance.Add(lisvalue)
            Next

            Return retInstance

        End Function
        ''' <summary>
        ''' Same create-if-Nothing pattern as ConvertItem. IsEnable and both time blocks are
        ''' overwritten, while other members of an existing dest keep their values.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Password and its enable flag are copied unchanged, with no transformation between
        ''' versions.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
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
