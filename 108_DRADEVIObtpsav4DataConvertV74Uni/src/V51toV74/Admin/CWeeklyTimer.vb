' Converts a V51 weekly timer admin setting into its V74 form by copying fields one by one.
' ConvertItem fills the top-level object and hands the per-day list to ConvertList and the lunch
' and overtime parts to ConvertLunchTime and ConvertOverTime. Each of these writes into the
' destination's existing sub-objects and creates only the top-level object or collection it
' returns. No value is range-checked or transformed on the way.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports Oj = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports Oj2 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace V51toV74.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is passed ByRef: when it is Nothing a new object is created, assigned back to the
        ''' caller's variable and returned. Otherwise its fields are overwritten in place, and any
        ''' field not set here keeps its old value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Oj.CWeeklyTimer) As Oj.CWeeklyTimer
            If dest Is Nothing Then dest = New Oj.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a new collection, so entries already in dest's list are
                ' discarded. The empty case yields the same empty result ConvertList would give.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Oj2.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime of dest is passed as the target, so an existing object is
                ' refilled rather than replaced. A fresh one is created only when it is Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written in place and never created here. Only the two print flags
                ' are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one new V74 setting per source entry, in source order.
        ''' sourceList must not be Nothing because its Count is read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Oj2.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New Oj2.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim WeeklyTimerSetting As New Oj2.CWeeklyTimerSetting
                WeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
                WeeklyTimerSetting.Week = sourceList(i).Week

                With WeeklyTimerSetting
                    ' OnTime and OffTime are filled on the sub-objects the new setting already
                    ' holds. GmtDirection, Hour and Minute are copied unchanged.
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

                dest.Add(WeeklyTimerSetting)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Same ByRef pattern as ConvertItem: a Nothing dest is created, otherwise it is refilled.
        ''' source and its OnTime and OffTime must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Oj2.CLunchTime) As Oj2.CLunchTime
            If dest Is Nothing Then dest = New Oj2.CLunchTime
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
        ''' Copies the password and its enable flag as they are, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Oj2.COverTime) As Oj2.COverTime
            If dest Is Nothing Then dest = New Oj2.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class

End Namespace
