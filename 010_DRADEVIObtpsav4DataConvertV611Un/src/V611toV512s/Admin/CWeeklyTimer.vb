' Converts V611 weekly timer settings into the V512s model. ConvertItem is the entry point. It
' fills a destination that the caller supplies or that it creates, and hands the per-day schedule
' list, lunch time and overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The
' single-object helpers reuse the destination they are given and allocate one only when it is
' Nothing. ConvertList always builds a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Namespace V611toV512s.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing, the caller's own variable receives
            ' the new object as well as the return value.
            If (dest Is Nothing = True) Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The schedule list is always replaced, never merged into a list dest already
                ' held. An empty source gives an empty new collection, which is the same result
                ' ConvertList gives for zero items.
                If (source.WeeklyTimerSettingList.Count() = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's existing LunchTime is passed in so that it is updated in place
                ' when present. ConvertLunchTime creates one only when it is Nothing, and the
                ' result is assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into, not replaced, so dest.Permission must already exist.
                ' Only FaxPrint and PcPrint are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V512s collection with one new setting per source entry, in source order, so
        ''' three source entries give three results at indexes 0 to 2. sourceList must not be
        ''' Nothing because its Count is read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iCnt As Integer = 0
            Dim c As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim timersetting As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For iCnt = 0 To sourceList.Count - 1
                ' A fresh setting is created on each iteration so that entries never share one
                ' object. OnTime and OffTime are filled inside the objects the new setting already
                ' holds.
                timersetting = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With timersetting
                    .IsEnable = sourceList(iCnt).IsEnable
                    .Week = sourceList(iCnt).Week
                    With .OnTime
                        .Enable = sourceList(iCnt).OnTime.Enable
                        .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                        .Hour = sourceList(iCnt).OnTime.Hour
                        .Minute = sourceList(iCnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(iCnt).OffTime.Enable
                        .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                        .Hour = sourceList(iCnt).OffTime.Hour
                        .Minute = sourceList(iCnt).OffTime.Minute
                    End With
                End With
                c.Add(timersetting)
            Next
            Return c
        End Function

        ''' <summary>
        ''' Copies the enable flag and the on and off times field by field. dest is reused when
        ''' given, created when Nothing, and returned either way.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing = True) Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime flags and the password unchanged. dest follows the same
        ''' reuse-or-create rule as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing = True) Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
