' Converts a V63 weekly timer admin setting into its V66 form by copying each value across
' unchanged. ConvertItem is the entry point. It fills in the enable flag and the permissions
' itself, and passes the timer list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime share
' one pattern: they reuse the caller's dest object when it exists, create one when it is Nothing,
' and return it. No value is range-checked or reshaped on the way.
Namespace V63toV66.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so the caller's own variable also receives the object created here.
            ' source must be non-null, because every step below reads from it.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' Both branches give a new collection that is separate from the source. An empty
                ' source gets an empty V66 collection, and a null WeeklyTimerSettingList throws
                ' here at Count.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime is passed in so it is filled in place when present. The
                ' returned object is stored back, which also covers the case where
                ' ConvertLunchTime had to create one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so this relies on dest.Permission already being
                ' an object. Only the two print permissions are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a fresh V66 collection with one new setting per source item, kept in source
        ''' order. For example, three source entries give three entries at indices 0, 1 and 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim index As Integer = 0
            Dim destList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For index = 0 To sourceList.Count - 1
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' OnTime and OffTime are filled through With blocks rather than assigned, so this
                ' depends on a new CWeeklyTimerSetting already holding both time objects. Each
                ' keeps its enable flag, GMT direction, hour and minute as given.
                With dest
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    '---------------------------------------------
                    ' .OnTime
                    '---------------------------------------------
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With
                    '---------------------------------------------
                    '---------------------------------------------
                    ' .OffTime
                    '---------------------------------------------
                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With
                    '---------------------------------------------

                End With

                destList.Add(dest)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Uses the same reuse-or-create pattern as ConvertItem. The on and off times are copied
        ''' field by field, so an hour or minute outside its usual range passes through unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                '---------------------------------------------
                ' .OnTime
                '---------------------------------------------
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                '---------------------------------------------
                '---------------------------------------------
                ' .OffTime
                '---------------------------------------------
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
                '---------------------------------------------

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the overtime flag, the password and the password-enable flag as they are, and
        ''' creates dest only when the caller passed Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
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
