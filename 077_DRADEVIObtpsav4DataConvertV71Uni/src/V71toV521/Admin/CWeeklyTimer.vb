' Converts V71 weekly timer settings to V521. ConvertItem drives the work. It copies the top-level
' flags, rebuilds the setting list through ConvertList, and fills the lunch-time and overtime
' parts through their own helpers, which reuse the objects dest already holds. Each helper accepts
' Nothing for dest and then creates the object itself, so each can also be called on its own.
Namespace V71toV521.Admin

    Public Class CWeeklyTimer


        ''' <summary>
        ''' Returns dest, which is also set through ByRef when it had to be created. The source and
        ''' its LunchTime, OverTime, Permission and setting list must all be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either way the V521 list is replaced by a new collection, so entries already in
                ' dest are dropped. An empty source yields an empty list rather than Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing dest member is passed in, filled and assigned back. When it was
                ' Nothing the helper creates one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the fax and PC print permissions are copied, and dest.Permission must
                ' already exist.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With


            Return dest
        End Function


        ''' <summary>
        ''' Returns a new collection with one new entry per source entry, in the same order, so
        ''' nothing in it is shared with the V71 list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim newList As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim newDat As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Makes one new setting per source row. Each new setting's OnTime and OffTime must
            ' exist after construction, because their fields are filled rather than the objects
            ' being assigned.
            For i = 0 To sourceList.Count - 1

                newDat = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With newDat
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

                newList.Add(newDat)
            Next

            Return newList

        End Function

        ''' <summary>
        ''' Copies the enable flag and then both times field by field into the OnTime and OffTime
        ''' that dest already holds.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the stored password value and its enable flag; no other OverTime
        ''' member is touched.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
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
