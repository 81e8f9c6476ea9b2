' Converts weekly timer admin settings from the V61 data objects into their V72 counterparts.
' ConvertItem is the entry point: it fills a caller-supplied or newly created V72 timer, and hands
' the timer list, lunch time and overtime parts to ConvertList, ConvertLunchTime and
' ConvertOverTime. The Item, LunchTime and OverTime converters take dest ByRef and create it when
' it is Nothing, so the caller's variable also ends up referring to the filled object.
Imports DRADEVIO.bt.psa
Namespace V61toV72.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim wItem As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, the object created here is also seen by the caller; an
            ' existing dest is updated in place, so fields not written below keep their earlier
            ' values.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            wItem = dest

            wItem.IsEnable = source.IsEnable

            ' An empty source list yields a fresh empty V72 collection, and any other list is
            ' rebuilt by ConvertList, so a list already in dest is always replaced. The source
            ' list must not be Nothing, because Count is read first.
            If source.WeeklyTimerSettingList.Count = 0 Then
                wItem.WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                wItem.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime is passed as dest so an existing object is reused; when it is
            ' Nothing, ConvertLunchTime creates one and the result is assigned back to the
            ' property.
            wItem.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, wItem.LunchTime)

            wItem.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, wItem.OverTime)

            ' Permission is not created here, so dest must already hold a Permission object before
            ' these two flags are copied.
            wItem.Permission.FaxPrint = source.Permission.FaxPrint
            wItem.Permission.PcPrint = source.Permission.PcPrint

            ' Clears only the local alias; dest still refers to the filled object that is
            ' returned.
            wItem = Nothing

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dataList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim timerSetting As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim TargetAccessValue As DataObjectV72.Device.Common.CCommonTimeAccessValue

            ' One new V72 setting is appended per source item in source order, so index i in the
            ' result matches index i in sourceList; a Count of 0 gives an empty collection.
            For i = 0 To sourceList.Count - 1

                timerSetting = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                timerSetting.IsEnable = sourceList.Item(i).IsEnable

                timerSetting.Week = sourceList.Item(i).Week

                With timerSetting

                    ' The same variable is set first to the new setting's OnTime and then to its
                    ' OffTime, copying Enable, GmtDirection, Hour and Minute from the matching
                    ' source time.
                    TargetAccessValue = .OnTime
                    TargetAccessValue.Enable = sourceList.Item(i).OnTime.Enable
                    TargetAccessValue.GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    TargetAccessValue.Hour = sourceList.Item(i).OnTime.Hour
                    TargetAccessValue.Minute = sourceList.Item(i).OnTime.Minute
                    TargetAccessValue = .OffTime
                    TargetAccessValue.Enable = sourceList.Item(i).OffTime.Enable
                    TargetAccessValue.GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    TargetAccessValue.Hour = sourceList.Item(i).OffTime.Hour
                    TargetAccessValue.Minute = sourceList.Item(i).OffTime.Minute
                End With
                dataList.Add(timerSetting)
            Next
            Return dataList
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim wItem As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            wItem = dest

            wItem.IsEnable = source.IsEnable

            With wItem

                Dim TargetAccessValue = .OnTime
                TargetAccessValue.Enable = source.OnTime.Enable
                TargetAccessValue.GmtDirection = source.OnTime.GmtDirection
                TargetAccessValue.Hour = source.OnTime.Hour
                TargetAccessValue.Minute = source.OnTime.Minute
                TargetAccessValue = .OffTime
                TargetAccessValue.Enable = source.OffTime.Enable
                TargetAccessValue.GmtDirection = source.OffTime.GmtDirection
                TargetAccessValue.Hour = source.OffTime.Hour
                TargetAccessValue.Minute = source.OffTime.Minute

            End With

            Return dest
        End Function


        Public Shared Function ConvertOverTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim wItem As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            wItem = dest

            ' Copies the enable flag, the password value and the password enable flag unchanged;
            ' nothing else in an existing dest is touched.
            wItem.IsEnable = source.IsEnable
            wItem.Password = source.Password
            wItem.IsPasswordEnable = source.IsPasswordEnable

            Return dest
        End Function
    End Class
End Namespace
