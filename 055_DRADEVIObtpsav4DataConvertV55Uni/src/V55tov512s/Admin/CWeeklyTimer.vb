' Copies a V55 weekly timer admin setting into the V512s form, field by field. ConvertItem is the
' entry point: it fills the timer itself and hands the per-day setting list to ConvertList and the
' lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime. Each converter that
' takes a ByRef dest creates the target only when it is Nothing. Otherwise it overwrites the
' object the caller passed, so an existing V512s object is updated in place and also returned.
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports V512s_Common = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports V55_Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Namespace V55tov512s.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Returns the object that ends up in dest. When a new one has to be created, the caller's
        ''' variable is set to it as well.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives an empty collection, and ConvertList over an empty
                ' list would give the same. Either way the target list is replaced, so settings
                ' already held in dest are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V512s.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The target's current LunchTime is passed ByRef, so an existing object is filled
                ' in place and a Nothing one is replaced by a new instance. The result is then
                ' assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is filled on the object the target already holds rather than
                ' replaced, and only the two print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As V55.CWeeklyTimerSettingCollection) As V512s.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New V512s.CWeeklyTimerSettingCollection
            Dim item As V512s.CWeeklyTimerSetting
            ' Builds one new target entry per source entry in the same order, so source index i
            ' becomes target index i. For a three-entry source the loop runs for i = 0, 1 and 2.
            For i = 0 To sourceList.Count - 1
                item = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' On and off times carry Enable, GmtDirection, Hour and Minute unchanged, with
                    ' no range check or time-zone adjustment here.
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
                    dest.Add(item)
                End With
            Next
            Return dest
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As V55.CLunchTime, ByRef dest As V512s.CLunchTime) As V512s.CLunchTime
            If dest Is Nothing Then dest = New V512s.CLunchTime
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
        Public Shared Function ConvertOverTime(ByVal source As V55.COverTime, ByRef dest As V512s.COverTime) As V512s.COverTime
            If dest Is Nothing Then dest = New V512s.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as they are.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class

End Namespace
