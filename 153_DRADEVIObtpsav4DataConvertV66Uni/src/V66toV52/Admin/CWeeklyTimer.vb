' Copies a V66 weekly timer setting into the V52 data object field by field. ConvertItem is the
' entry point: it fills or creates the destination and rebuilds the schedule through ConvertList.
' It then passes the destination's existing lunch-time and overtime objects to ConvertLunchTime
' and ConvertOverTime, which update them in place or create them when absent. All members are
' Shared and keep no state, and values are copied without range checks or translation.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter

Namespace V66toV52.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable gets the new object back in that
        ''' variable as well as in the return value. source and its WeeklyTimerSettingList,
        ''' LunchTime, OverTime and Permission are read without null checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                     ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                     As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace the destination's previous schedule rather than merging
                ' into it; an empty source gives a new empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Permission
                With .Permission
                    ' dest's Permission object is written to but not created here, and only
                    ' FaxPrint and PcPrint are carried over.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns a new collection with one V52 entry per source entry, in the same order: three
        ''' source entries give entries at indices 0 to 2. sourceList must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
                                     DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                ' A fresh setting is made for each iteration so entries share no objects; its
                ' OnTime and OffTime are assigned into directly and must already exist.
                Dim dest As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    .OnTime.Enable = sourceList(i).OnTime.Enable
                    .OnTime.GmtDirection = sourceList(i).OnTime.GmtDirection
                    .OnTime.Hour = sourceList(i).OnTime.Hour
                    .OnTime.Minute = sourceList(i).OnTime.Minute

                    .OffTime.Enable = sourceList(i).OffTime.Enable
                    .OffTime.GmtDirection = sourceList(i).OffTime.GmtDirection
                    .OffTime.Hour = sourceList(i).OffTime.Hour
                    .OffTime.Minute = sourceList(i).OffTime.Minute

                End With
                destList.Add(dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Uses the same reuse-or-create pattern as ConvertItem; dest's OnTime and OffTime must
        ''' already exist, since only their fields are assigned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With dest
                .IsEnable = source.IsEnable
                .OnTime.Enable = source.OnTime.Enable
                .OnTime.GmtDirection = source.OnTime.GmtDirection
                .OnTime.Hour = source.OnTime.Hour
                .OnTime.Minute = source.OnTime.Minute

                .OffTime.Enable = source.OffTime.Enable
                .OffTime.GmtDirection = source.OffTime.GmtDirection
                .OffTime.Hour = source.OffTime.Hour
                .OffTime.Minute = source.OffTime.Minute
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Reuses or creates dest, then copies the enable flag, the password unchanged and whether
        ''' the password is required.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                 ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime _
                                             ) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
