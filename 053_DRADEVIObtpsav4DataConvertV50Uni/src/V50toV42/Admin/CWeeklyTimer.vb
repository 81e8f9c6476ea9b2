' Converts a V50 weekly timer admin setting into its V42 counterpart. ConvertItem is the entry
' point: it copies the enable and permission flags and hands the schedule list, lunch time and
' overtime to ConvertList, ConvertLunchTime and ConvertOverTime. Each helper that takes a ByRef
' dest reuses the object passed in and creates one only when given Nothing. Unqualified names such
' as CWeeklyTimerSettingCollection, CLunchTime and COverTime resolve to the V42 types through
' these Imports.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent

Namespace V50toV42.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by the new object in the caller's
        ''' variable as well as being returned. source and its WeeklyTimerSettingList, LunchTime,
        ''' OverTime and Permission are read without checks, so they must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable


                ' Both branches yield a fresh V42 collection. The empty case only skips the copy
                ' loop, so an empty source list gives an empty list rather than Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection

                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

                End If


                ' The current V42 LunchTime and OverTime are passed as dest so they are filled in
                ' place. When either is Nothing, the helper creates it and the returned object is
                ' stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Only FaxPrint and PcPrint are copied, into the Permission object dest already
                ' holds, so dest.Permission must already be set.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V42 list with one item per source entry, in the same order; a three-entry
        ''' source gives three items at indexes 0 to 2. Each item's OnTime and OffTime are written
        ''' into the objects the new CWeeklyTimerSetting already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As CWeeklyTimerSettingCollection
            Dim index As Integer = 0

            destList = New CWeeklyTimerSettingCollection
            For index = 0 To sourceList.Count - 1
                Dim item As New CWeeklyTimerSetting
                With item

                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With

                End With
                destList.Add(item)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and the Enable, GmtDirection, Hour and Minute of both the on and
        ''' off times into dest's existing OnTime and OffTime objects.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New COverTime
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
