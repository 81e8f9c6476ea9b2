' Copies a weekly on/off timer configuration from the V72 admin data object into the V66 one.
' ConvertItem is the entry point: it fills or creates the destination, then hands the per-day
' schedule to ConvertList and the lunch-break and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each of those helpers writes into an existing destination object when one is
' given and creates one otherwise. Values are copied field for field, with no range checks or
' value mapping.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device

Namespace V72toV66.Admin


    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new object that both the
        ''' caller's variable and the return value refer to. A non-null dest is updated in place, so
        ''' fields not touched here keep their old values. source and its WeeklyTimerSettingList,
        ''' LunchTime, OverTime and Permission must be non-null, since all are read without checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' An empty source list gives a new empty collection, and a non-empty one is
                ' rebuilt entry by entry, so the destination never keeps entries from an earlier
                ' list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current .LunchTime is passed as the ByRef destination, so an existing object
                ' is reused and filled, and Nothing is replaced by a new one. The returned object
                ' is then stored back on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into, not created, so dest.Permission must already exist;
                ' only the fax and PC print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Returns a new collection with one V66 setting per source entry, in the same index order:
        ''' three source entries give three destination entries at positions 0, 1 and 2. Each new
        ''' setting's OnTime and OffTime are filled in place, so they must exist once the setting is
        ''' constructed.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            destList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1

                Dim setting As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With setting

                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With

                End With

                destList.Add(setting)
            Next

            Return destList
        End Function

#Region "#LunchTime - Convert"
        '----------------------------------------
        ' Description   : ŒÄ‚Ño‚µŒ³‚Ì‚Q.‚RŒğŠ·
        ' Argument      : source
        ' Returns       : dest
        '----------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same reuse-or-create rule as ConvertItem; the enable flag and both times, including
            ' their GMT direction, are copied unchanged.
            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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


        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Follows the same reuse-or-create rule; the overtime password and its enable flag are
            ' copied as stored, without any transformation.
            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region


    End Class

End Namespace
