' Copies a V74 weekly-timer admin setting into the V401 object model, field by field. ConvertItem
' is the entry point: it fills or creates the destination, rebuilds the per-day setting list
' through ConvertList, and hands the lunch-time and over-time parts to ConvertLunchTime and
' ConvertOverTime. It passes the destination's existing sub-objects, so they are updated in place
' when present and created when absent. Every Convert method follows the same pattern: allocate
' only when the ByRef destination is Nothing, assign, and return that same instance. None of them
' tests the source or its sub-objects for Nothing, so callers must supply a fully populated
' source.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Imports OLDV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports OLDV74_PARAM = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace V74toV401.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a newly created instance is also written back to the caller's
        ''' variable, and the return value is that same object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As OLDV74.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches yield an empty collection when the source has no entries, because
                ' ConvertList's loop runs from 0 to -1 and adds nothing. Either way, any list
                ' already on dest is replaced rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed ByRef, so an existing object is
                ' filled in place and only a Nothing one is replaced by a new instance.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is never allocated here, so dest.Permission must already be
                ' non-Nothing when this block runs.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new collection holding one new V401 setting per source entry, in source order.
        ''' OnTime and OffTime are written without being created, so a new CWeeklyTimerSetting must
        ''' already provide them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As OLDV74_PARAM.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim iIndex As Integer = 0
            Dim list As New CWeeklyTimerSettingCollection
            For iIndex = 0 To sourceList.Count - 1
                Dim item As New CWeeklyTimerSetting
                item.IsEnable = sourceList(iIndex).IsEnable
                item.Week = sourceList(iIndex).Week
                With item
                    With .OnTime
                        .Enable = sourceList.Item(iIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OnTime.Hour
                        .Minute = sourceList.Item(iIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(iIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OffTime.Hour
                        .Minute = sourceList.Item(iIndex).OffTime.Minute
                    End With
                End With
                list.Add(item)
            Next
            Return list
        End Function

        ''' <summary>
        ''' Same fill-or-create pattern as ConvertItem, copying the enable flag and both on/off time
        ''' points unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As OLDV74_PARAM.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime()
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
        ''' Copies the over-time flags and password value unchanged, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As OLDV74_PARAM.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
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
