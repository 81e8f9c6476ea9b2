' Converts the weekly timer settings from 5.3 to 4.1, with ConvertItem as the entry point.
' ConvertItem creates the 4.1 target if needed, copies the enable flag, and replaces the per-day
' setting list through ConvertList. It hands the lunch-time and overtime parts to ConvertLunchTime
' and ConvertOverTime, which fill the target's existing sub-objects in place or create them when
' they are absent. The permission flags are copied straight into the target's own Permission
' object. Each helper returns the object it filled, so ConvertItem assigns those results back onto
' the target.
Namespace V53toV41.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches give the target a new collection, so any settings it held before
                ' are dropped. An empty source gives an empty list rather than Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The target's current LunchTime is passed ByRef. When it is Nothing the helper
                ' creates one, and assigning the result back keeps the property pointing at the
                ' filled object.
                .LunchTime = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Written into the Permission object the target already holds; no new one is made
                ' here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a fresh collection with one new 4.1 setting per source entry, in source order.
        ''' For three source entries the result holds three settings at indexes 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim num As Integer = 0
            Dim collection As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For num = 0 To sourceList.Count - 1
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(num).IsEnable
                    .Week = sourceList(num).Week
                    ' The on and off times are written into the time objects the new setting holds
                    ' from its construction. Enable, GmtDirection, Hour and Minute are copied
                    ' without range checks.
                    With .OnTime
                        .Enable = sourceList(num).OnTime.Enable
                        .GmtDirection = sourceList(num).OnTime.GmtDirection
                        .Hour = sourceList(num).OnTime.Hour
                        .Minute = sourceList(num).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(num).OffTime.Enable
                        .GmtDirection = sourceList(num).OffTime.GmtDirection
                        .Hour = sourceList(num).OffTime.Hour
                        .Minute = sourceList(num).OffTime.Minute
                    End With
                End With
                collection.Add(dest)
            Next
            Return collection
        End Function

        ''' <summary>
        ''' Uses the same pattern as ConvertItem: a passed-in target is updated and returned, and a
        ''' Nothing target is replaced by a new object that also reaches the caller through ByRef.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the password and its enable flag as they are, so an empty source password stays
        ''' empty in the target.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime()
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
