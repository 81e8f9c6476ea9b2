' Copies the weekly power timer, lunch time and overtime settings, plus the print permissions,
' from V71 to V401. ConvertItem is the entry point: it fills a supplied or new V401 object. It
' delegates the schedule list to ConvertList and the two sub-objects to ConvertLunchTime and
' ConvertOverTime, which also create their target when given Nothing. Every on and off time is
' copied as its four parts (enable switch, GMT direction, hour and minute), with no range check or
' conversion of the values.
Namespace V71toV401.Admin
    ''' <summary>
    ''' Copies the weekly power timer settings from the V71 model into the V401 model.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        '''   To convert CWeeklyTimer object from V71 object to V401.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            '' Check NULL
            If (dest Is Nothing) Then
                ' Because dest is ByRef, a new object made here also reaches the caller's
                ' variable.
                dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace the whole list, so any entries already in dest are
                ' dropped. For an empty source this gives an empty new collection instead of
                ' calling ConvertList.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed so it is filled in place when it exists. The
                ' returned object is assigned back, which also covers the case where it was
                ' Nothing.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

                ' This uses the same in-place fill and assign-back as LunchTime.
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is filled in place rather than created, so it must already exist on
                ' dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' A new collection is built on every call, so the result never shares the list object
            ' with the caller's source.
            Dim dest As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' One new setting is made per source entry, which keeps the order: three V71
                ' entries give three V401 entries at the same positions.
                Dim IP As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' Convert
                With IP
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled in place, so the new setting must already hold
                    ' both objects.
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

                dest.Add(IP)
            Next

            Return dest
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '' Check NULL
            If (dest Is Nothing) Then
                ' A new object is created only when the caller passes Nothing; otherwise the
                ' existing object is overwritten field by field.
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                ' The off time is copied with the same four parts as the on time.
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            '' Check NULL
            If (dest Is Nothing) Then
                ' This is the same create-on-Nothing rule as ConvertLunchTime; the returned object
                ' is the one that ConvertItem assigns back.
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged, together with its enable switch.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
