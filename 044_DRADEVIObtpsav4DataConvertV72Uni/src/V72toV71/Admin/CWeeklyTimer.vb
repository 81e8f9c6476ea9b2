' Converts a V72 weekly timer admin setting into its V71 form by copying it field by field.
' ConvertItem is the entry point. It copies the top-level flag and the print permissions itself,
' and hands the setting list, lunch time and over time to ConvertList, ConvertLunchTime and
' ConvertOverTime. Each item converter takes an optional V71 object by reference, creates one when
' it is Nothing, writes into it and returns that same object. ConvertList always builds a new
' collection.
Imports commonSrc = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports commonDest = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace V72toV71.Admin
    ''' <summary>
    ''' Class to convert data to V71.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created object is also written back to the caller's
            ' variable. When the caller passes a literal Nothing, only the return value carries
            ' it.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches give dest a fresh collection, so any settings dest already held
                ' are replaced, not merged. source.WeeklyTimerSettingList must not be Nothing,
                ' because its Count is read first.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime and OverTime are passed by reference. They are updated in
                ' place when present and created by the callee when Nothing, then assigned back
                ' from the return value.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already exist; only
                ' these two print flags are carried over.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds one new V71 entry per source entry, in the same order. Three source entries give
        ''' three destination entries at indexes 0 to 2, and an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim num As Integer = 0
            Dim destList As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For num = 0 To sourceList.Count - 1
                Dim timerSetting As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                timerSetting.IsEnable = sourceList(num).IsEnable
                timerSetting.Week = sourceList(num).Week
                With timerSetting
                    ' OnTime and OffTime are written into the objects the new setting already
                    ' holds, copying Enable, GmtDirection, Hour and Minute unchanged with no range
                    ' checks.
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
                destList.Add(timerSetting)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as-is, next to its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
