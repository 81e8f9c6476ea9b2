' Copies a V66 weekly-timer admin setting into its V521 counterpart, field by field. ConvertItem
' is the entry point. It fills or creates the destination and rebuilds the timer-setting
' collection through ConvertList. It hands the lunch-time and over-time sub-objects to
' ConvertLunchTime and ConvertOverTime, which update the existing destination objects or create
' them when absent. The source object and its nested members are read without null checks, so they
' must not be Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V66toV521.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

            ' コレクション項目以外を変換
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When dest was Nothing, the object just created reaches the caller's variable through
            ' ByRef and is also the return value.
            With dest
                .IsEnable = source.IsEnable

                'Weekly Timer Setting
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list yields a new empty collection, the same result
                    ' ConvertList would give because its loop runs zero times for Count 0. Either
                    ' way, any list dest already held is replaced, not merged.
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current destination sub-object is passed in so that it is updated in place
                ' when present. The returned object is assigned back, so one created inside the
                ' call is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced; its two print flags are written onto the object dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ConvertList = New CWeeklyTimerSettingCollection

            ' One new V521 setting is made per source item and added in the same order, so index i
            ' in the result matches index i in the source; for example, three source entries give
            ' a three-entry collection.
            For i = 0 To sourceList.Count - 1
                ' WeeklyTimerSetting
                Dim newWeeklyTimerSetting As New CWeeklyTimerSetting
                With newWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' On time
                    With .OnTime
                        ' On and off times are written into the OnTime and OffTime objects the new
                        ' setting already carries rather than assigned fresh, and the enable flag,
                        ' GMT direction, hour and minute are copied unchanged.
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With

                    ' Off time
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With

                ConvertList.Add(newWeeklyTimerSetting)
            Next

            Return ConvertList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            ' コレクション項目以外を変換
            If dest Is Nothing Then dest = New CLunchTime
            With dest
                .IsEnable = source.IsEnable

                ' On time
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' Off time
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            ' コレクション項目以外を変換
            If dest Is Nothing Then dest = New COverTime
            With dest
                ' The password is copied as-is, with no transformation, alongside its enable flag.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
