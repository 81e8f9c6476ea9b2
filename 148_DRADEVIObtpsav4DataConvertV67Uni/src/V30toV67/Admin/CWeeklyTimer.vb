' Converts v3 weekly timer settings into v4 objects. ConvertItem copies the enable flag and the
' permission flags, and rebuilds the per-day list through ConvertList. It fills the lunch-time and
' overtime parts through ConvertLunchTime and ConvertOverTime, handing them dest's own sub-objects
' and assigning the results back.
Imports System

Namespace V30toV67.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           Optional ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) _
                                                                                            As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest

                .IsEnable = source.IsEnable

                ' The list is always replaced, never merged: an empty source gives dest a fresh
                ' empty collection and otherwise ConvertList builds a new one, so entries dest
                ' held before are dropped either way.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' When dest has no lunch-time or overtime object yet, the converter creates one;
                ' otherwise the existing object is filled and kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permissions are written into the Permission object dest already holds, so it
                ' must exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Creates a new v4 setting for each source entry in the same order, copying the enable
        ''' flag, week and both times field by field; a source of three days yields three settings
        ''' at the same positions.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                                                  As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intCnt As Integer = 0
            Dim destList As New bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For intCnt = 0 To sourceList.Count - 1

                ' A fresh object per pass keeps each added entry separate, since the item variable
                ' is reused across passes.
                item = New bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(intCnt).IsEnable
                    .Week = sourceList.Item(intCnt).Week

                    ' On and off times keep their GMT direction along with hour and minute, so no
                    ' time shift is applied here.
                    With .OnTime
                        .Enable = sourceList.Item(intCnt).OnTime.Enable
                        .GmtDirection = sourceList.Item(intCnt).OnTime.GmtDirection
                        .Hour = sourceList.Item(intCnt).OnTime.Hour
                        .Minute = sourceList.Item(intCnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(intCnt).OffTime.Enable
                        .GmtDirection = sourceList.Item(intCnt).OffTime.GmtDirection
                        .Hour = sourceList.Item(intCnt).OffTime.Hour
                        .Minute = sourceList.Item(intCnt).OffTime.Minute
                    End With

                End With
                destList.Add(item)

            Next

            Return destList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                Optional ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing) _
                                                                                            As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Creates a lunch-time object only when none is passed, then writes the enable flag
            ' and both times into it; its OnTime and OffTime parts are filled in place and must
            ' already exist.
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               Optional ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing) _
                                                                                            As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime settings, password included, are copied unchanged into dest, which is
            ' created when Nothing is passed.
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
