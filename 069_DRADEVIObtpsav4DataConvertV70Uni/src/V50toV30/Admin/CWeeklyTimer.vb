' Copies V50 weekly timer settings into a V30 object. ConvertItem fills or creates the target and
' replaces its weekly setting list with a fresh copy from ConvertList. It then updates the lunch
' time and over time parts through ConvertLunchTime and ConvertOverTime, and copies the two
' permission flags. Each per-day entry and both lunch times carry an enable flag, a GMT direction,
' an hour and a minute, copied field by field.
Imports V30O = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V50O = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V50toV30.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(source As V50O.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As V30O.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As V30O.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing creates a new V30 timer; otherwise the caller's object is updated in
            ' place and also returned.
            If dest Is Nothing Then
                dest = New V30O.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' The weekly list is always replaced, never merged: an empty source gives a new
                ' empty collection, and otherwise ConvertList builds a fresh one, so entries
                ' already in dest are dropped. Lunch time and over time, by contrast, reuse dest's
                ' existing sub-objects when they are present.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V30O.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    '// Parameter.CWeeklyTimerSetting
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '// Parameter.CLunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                '// Parameter.COverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '// Parameter.CPermission
                With .Permission
                    ' Only the fax print and PC print permissions are copied, into dest's existing
                    ' Permission object.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With
            End With
            Return dest
        End Function
        '******************************************************************************
        '$[oR[h`FCWeeklyTimer
        '$[Zbg`FÖ̊ԔmlیPʂ̐FCWeeklyTimerSettingCollection
        '$[Zbg`FÖ̊ԔmlیPʂl
        '******************************************************************************/
        Public Shared Function ConvertList(ByVal sourceList As V50O.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As V30O.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            ' A new collection is returned on every call, even when sourceList is empty.
            Dim rtnValues As V30O.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            New V30O.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For index = 0 To sourceList.Count - 1
                ' Each source entry gets its own new V30 setting object, so the result holds none
                ' of the V50 entry objects.
                Dim v50Data As V30O.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New V30O.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                v50Data.IsEnable = sourceList(index).IsEnable
                v50Data.Week = sourceList(index).Week
                With v50Data
                    ' OnTime and OffTime are filled on the sub-objects the new setting already
                    ' holds. Hour and minute are copied without range checks, so a source hour of
                    ' 25 arrives unchanged.
                    With .OnTime()
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    With .OffTime()
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                ' Entries are added in source order, so the source entry at index 0 becomes index
                ' 0 of the result.
                rtnValues.Add(v50Data)
            Next index

            Return rtnValues
        End Function
        '******************************************************************************
        '$[oR[h`FCWeeklyTimer
        '$[Zbg`FÖ̊ԔmlیPʂ̐FCLunchTime
        '$[Zbg`FÖ̊ԔmlیPʂl
        '******************************************************************************/
        Public Shared Function ConvertLunchTime(source As V50O.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As V30O.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V30O.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' A Nothing dest gets a new lunch time object, and that new object is what ConvertItem
            ' stores when its own lunch time is empty.
            If dest Is Nothing Then
                dest = New V30O.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The on and off times are copied field by field into dest's existing time objects
                ' rather than replaced.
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
        '******************************************************************************
        '$[oR[h`FCWeeklyTimer
        '$[Zbg`FÖ̊ԔmlیPʂ̐FCOverTime
        '$[Zbg`FÖ̊ԔmlیPʂl
        '******************************************************************************/
        Public Shared Function ConvertOverTime(source As V50O.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As V30O.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As V30O.Device.AdminSetting.Permanent.Parameter.COverTime
            ' A missing over time target is created here before the three fields are copied.
            If dest Is Nothing Then
                dest = New V30O.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as given, and its enable flag is set separately
                ' from IsEnable.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
