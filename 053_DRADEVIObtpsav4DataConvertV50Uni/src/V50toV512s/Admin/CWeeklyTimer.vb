' Converts a V50 weekly-timer admin setting into its V512s form by copying fields one by one.
' ConvertItem drives the work: it copies the enable flag, builds a fresh per-day timer list
' through ConvertList, hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, and copies the two print permissions. Each function that takes a ByRef dest
' updates that object when one is given, creates it only when it is Nothing, and then returns it.
' Nested objects such as OnTime, OffTime and Permission are written in place, so they must already
' exist on the destination.
Imports System.text
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Common

Namespace V50toV512s.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Weekly Timerの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Passing Nothing makes the function build a new destination; because dest is ByRef,
            ' the caller's variable then refers to that new object as well as the return value.
            If dest Is Nothing Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer()

            With dest

                .IsEnable = source.IsEnable

                ' Count is read directly, so the source list must not be Nothing. Either branch
                ' leaves dest with a new collection that holds no V50 objects.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in so that an existing object is
                ' updated in place; if it is Nothing, ConvertLunchTime creates one, and the
                ' returned object is stored back on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' Same pattern as LunchTime: the current OverTime is reused when present, created
                ' when Nothing, and then assigned from the return value.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so the destination must already have one. Only
                ' its two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function
        ''' <summary>
        ''' List変換関数
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                               As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            destList = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer
            ' For an empty source the loop body never runs and an empty collection is returned.
            ' For three source entries, three new settings are appended in the same order.
            For i = 0 To sourceList.Count - 1
                ' A new V512s setting is made for each entry, and its OnTime and OffTime are then
                ' filled field by field. The result therefore holds no V50 objects, but those two
                ' nested objects must exist on a newly constructed setting.
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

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
                destList.Add(dest)
            Next i

            Return destList

        End Function
        ''' <summary>
        ''' Lunch Timeの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' With Nothing, a new lunch-time object is made. Otherwise the given one is
            ' overwritten field by field, including its existing OnTime and OffTime.
            If dest Is Nothing Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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
        ''' Over Timeの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime()

            With dest

                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied unchanged, in whatever form the V50
                ' object holds them.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function

    End Class
End Namespace
