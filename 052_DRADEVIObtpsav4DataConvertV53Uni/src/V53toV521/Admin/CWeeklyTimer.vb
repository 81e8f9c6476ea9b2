' Copies a V53 weekly timer setting into the V521 object model without changing any value.
' ConvertItem is the entry point: it fills or creates the destination, rebuilds the per-day list
' through ConvertList, and passes the destination's own lunch-time and overtime children to
' ConvertLunchTime and ConvertOverTime, which follow the same fill-or-create rule. All methods are
' shared and keep no state, so they may be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace V53toV521.Admin

    Public Class CWeeklyTimer

        'V523
#Region "Shared Method"



#Region "ConvertItem"

        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing as dest yields a fresh object, and because dest is ByRef the
            ' caller's variable is set to it too; an existing object is updated in place and the
            ' same reference is returned.
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            End If


            With dest
                .IsEnable = source.IsEnable

                ' source.WeeklyTimerSettingList must not be Nothing, since Count is read before
                ' any check. Either branch replaces the destination's list with a new collection,
                ' so entries already in dest are dropped, not merged.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection 'Handle null
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the destination's property ByRef lets the helper reuse that child when
                ' present or create one when it is Nothing; the returned reference is then
                ' assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is filled in place, so dest must already hold one; only FaxPrint and
                ' PcPrint are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds one new V521 setting per source entry, in source order: three entries at indexes
        ''' 0..2 give three new entries in the same order. An empty source gives an empty collection
        ''' because the loop runs from 0 to -1.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iLast As Integer = 0
            Dim colDest As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim obj As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For iLast = 0 To sourceList.Count - 1

                obj = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With obj
                    .IsEnable = sourceList.Item(iLast).IsEnable
                    .Week = sourceList.Item(iLast).Week

                    ' OnTime and OffTime are filled in place on the new setting, so both children
                    ' must exist after construction; hour and minute values are copied without
                    ' range checks.
                    With .OnTime
                        .Enable = sourceList.Item(iLast).OnTime.Enable
                        .GmtDirection = sourceList.Item(iLast).OnTime.GmtDirection
                        .Hour = sourceList.Item(iLast).OnTime.Hour
                        .Minute = sourceList.Item(iLast).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(iLast).OffTime.Enable
                        .GmtDirection = sourceList.Item(iLast).OffTime.GmtDirection
                        .Hour = sourceList.Item(iLast).OffTime.Hour
                        .Minute = sourceList.Item(iLast).OffTime.Minute
                    End With

                End With

                colDest.Add(obj)
            Next

            Return colDest
        End Function


        ''' <summary>
        ''' Same fill-or-create rule as ConvertItem; source.OnTime and source.OffTime must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                '// Enable
                .IsEnable = source.IsEnable

                '// OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                '// OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function

        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                '// Timer
                .IsEnable = source.IsEnable

                '// OverrideTime
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region

#End Region

    End Class

End Namespace
