' Copies a V54 weekly-timer admin setting into the V61 object model, field by field, without
' changing any value. ConvertItem is the entry point. It fills or creates the V61 timer and
' rebuilds the per-day schedule list through ConvertList. It passes the lunch-time and over-time
' sub-objects that the destination already holds to ConvertLunchTime and ConvertOverTime, which
' fill them in place. Every method creates its destination only when Nothing is passed, and
' returns it.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V54toV61.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' source must not be Nothing, and neither may its WeeklyTimerSettingList, LunchTime,
        ''' OverTime or Permission, because each is read without a check. Fields of dest not named
        ''' below keep their prior values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V54.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V61.Device.AdminSetting.Permanent.CWeeklyTimer) As V61.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New V61.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a freshly built collection, so schedule entries already in
                ' dest are replaced, not merged. An empty source gives an empty V61 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's current sub-object is passed in so it is updated in place, or created
                ' when Nothing. Assigning the return value keeps a newly created one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is updated on dest's existing object, and only FaxPrint and PcPrint
                ' are carried over.
                With .Permission
                    '↓2010.09.25  項目追加
                    .FaxPrint = source.Permission.FaxPrint
                    '↑2010.09.25  項目追加
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, in the same index order.
        ''' For example, three source entries give items 0, 1 and 2, copied from source items 0, 1
        ''' and 2. Each pass creates a new item, so entries never share an object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim lp As Integer = 0
            Dim destList As New V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For lp = 0 To sourceList.Count - 1
                item = New V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(lp).IsEnable
                    .Week = sourceList(lp).Week
                    ' GmtDirection is copied along with the hour and minute, so the time is
                    ' carried over without any time-zone shift.
                    With .OnTime
                        .Enable = sourceList(lp).OnTime.Enable
                        .GmtDirection = sourceList(lp).OnTime.GmtDirection
                        .Hour = sourceList(lp).OnTime.Hour
                        .Minute = sourceList(lp).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(lp).OffTime.Enable
                        .GmtDirection = sourceList(lp).OffTime.GmtDirection
                        .Hour = sourceList(lp).OffTime.Hour
                        .Minute = sourceList(lp).OffTime.Minute
                    End With
                End With
                destList.Add(item)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem, writing the start and end times
        ''' into the OnTime and OffTime objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V54.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V61.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New V61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                '開始時刻
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                '終了時刻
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
        ''' The password is copied as-is with its enable flag, and nothing else on an existing dest
        ''' is touched.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V54.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V61.Device.AdminSetting.Permanent.Parameter.COverTime) As V61.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V61.Device.AdminSetting.Permanent.Parameter.COverTime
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
