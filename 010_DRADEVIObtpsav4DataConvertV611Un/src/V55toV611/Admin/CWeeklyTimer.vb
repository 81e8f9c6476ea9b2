' Converts a weekly timer admin setting from the V55 data object model into the V611 model by
' copying fields one to one. ConvertItem is the entry point. It fills a target the caller supplies
' or a newly created one, hands the schedule list to ConvertList, hands the lunch-time and
' overtime blocks to ConvertLunchTime and ConvertOverTime, and then copies the print permissions.
' Each ConvertX method takes dest ByRef and creates it when it is Nothing, so the caller's
' variable ends up pointing at the filled object. Source objects and their nested members are read
' without Nothing checks, so they must all be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common



Namespace V55toV611.Admin


    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns the same object it writes into dest, so callers may use either the return value
        ''' or the ByRef argument. An existing dest is updated in place rather than replaced.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty collection and any other list is rebuilt
                ' entry by entry, so the target never shares the V55 collection object.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime is passed as the target so an existing sub-object is
                ' reused. If it is Nothing, ConvertLunchTime creates one, and the result is
                ' assigned back in either case.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest must already hold a Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function


        ''' <summary>
        ''' Builds a new V611 collection in the same index order as the source, with one new setting
        ''' per source entry. The new setting's OnTime and OffTime objects must already exist after
        ''' construction, because their fields are assigned directly. Example: a three-entry source
        ''' list yields a three-entry list whose item 2 carries the Week and times of source item 2.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim idx As Integer = 0

            Dim destList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim dItemAdd As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For idx = 0 To sourceList.Count - 1
                dItemAdd = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dItemAdd
                    .IsEnable = sourceList(idx).IsEnable
                    .Week = sourceList(idx).Week
                    With .OnTime
                        .Enable = sourceList(idx).OnTime.Enable
                        .GmtDirection = sourceList(idx).OnTime.GmtDirection
                        .Hour = sourceList(idx).OnTime.Hour
                        .Minute = sourceList(idx).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(idx).OffTime.Enable
                        .GmtDirection = sourceList(idx).OffTime.GmtDirection
                        .Hour = sourceList(idx).OffTime.Hour
                        .Minute = sourceList(idx).OffTime.Minute
                    End With
                End With
                destList.Add(dItemAdd)
            Next idx

            Return destList

        End Function

        ''' <summary>
        ''' Copies the enable flag and both the on and off times field by field. The OnTime and
        ''' OffTime of dest must be non-Nothing because they are written through With blocks.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over unchanged, together with its separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
