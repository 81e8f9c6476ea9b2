' Converts V322 weekly timer settings into the V613 model. ConvertItem copies the enable flag and
' the permissions, rebuilds the weekly schedule list through ConvertList, and fills the lunch-time
' and overtime sub-objects through ConvertLunchTime and ConvertOverTime. Each of these helpers
' creates its target when given Nothing and otherwise writes into the object it receives.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace V322toV613.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            'Destが無い場合データを作成
            If (dest Is Nothing) Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' Either branch assigns a new collection, so any schedule entries already in dest
                ' are discarded. An empty source ends up with an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing sub-object is passed in so that it can be filled in place.
                ' Assigning the result back makes sure a Nothing LunchTime receives the newly
                ' created object.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax-print and PC-print permissions are copied here.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intIndex As Integer = 0
            ' A new collection is always built here, with one V613 setting for each source entry
            ' in the same order.
            Dim dest As New CWeeklyTimerSettingCollection

            For intIndex = 0 To source.Count - 1

                Dim available As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                available.IsEnable = source.Item(intIndex).IsEnable
                available.Week = source.Item(intIndex).Week

                ' The on and off times are copied field by field into the setting's existing
                ' OnTime and OffTime objects. This includes the GMT direction alongside hour and
                ' minute.
                With available

                    With .OnTime
                        .Enable = source.Item(intIndex).OnTime.Enable
                        .GmtDirection = source.Item(intIndex).OnTime.GmtDirection
                        .Hour = source.Item(intIndex).OnTime.Hour
                        .Minute = source.Item(intIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source.Item(intIndex).OffTime.Enable
                        .GmtDirection = source.Item(intIndex).OffTime.GmtDirection
                        .Hour = source.Item(intIndex).OffTime.Hour
                        .Minute = source.Item(intIndex).OffTime.Minute
                    End With

                End With

                ' Each setting is a new object, so the result shares no entries with the source
                ' collection.
                dest.Add(available)

            Next

            Return dest

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'Destが無い場合データを作成
            If (dest Is Nothing) Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Lunch time uses the same on/off time structure as the weekly settings and is copied
            ' field by field in the same way.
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            'Destが無い場合データを作成
            If (dest Is Nothing) Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The overtime password and its enable flag are copied as given.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class




End Namespace
