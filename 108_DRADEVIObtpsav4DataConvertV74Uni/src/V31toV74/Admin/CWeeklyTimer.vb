' Converts V31 weekly timer settings to V74. ConvertItem copies the top-level enable flag and the
' permissions, and replaces the day list with one built by ConvertList. It delegates the
' lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime, which reuse the objects
' already on dest when they exist. Each time value keeps its enable flag, GMT direction, hour and
' minute unchanged.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V31toV74.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As V74.Device.AdminSetting.Permanent.CWeeklyTimer) As V74.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then dest = New V74.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest

                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so any day entries dest held before are
                ' dropped; in the empty case the loop in ConvertList is simply skipped.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest member is passed in, so it is updated in place when it exists.
                ' The returned object is assigned back, so a newly created one is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not recreated; its two print flags are written into the object
                ' dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V74 collection with one new entry for each source entry, in the same order,
        ''' copying the enable flag, the weekday and the on and off times. sourceList must not be
        ''' Nothing because its Count is read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
                                                                                            V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim Index = 0
            Dim itemAction As V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim destList As New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For Index = 0 To sourceList.Count - 1
                ' A new setting object on each iteration keeps the added entries independent;
                ' reusing one instance would make every list element the same object.
                itemAction = New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                itemAction.IsEnable = sourceList.Item(Index).IsEnable
                itemAction.Week = sourceList.Item(Index).Week
                With itemAction.OnTime
                    .Enable = sourceList.Item(Index).OnTime.Enable
                    .GmtDirection = sourceList.Item(Index).OnTime.GmtDirection
                    .Hour = sourceList.Item(Index).OnTime.Hour
                    .Minute = sourceList.Item(Index).OnTime.Minute
                End With
                With itemAction.OffTime
                    .Enable = sourceList.Item(Index).OffTime.Enable
                    .GmtDirection = sourceList.Item(Index).OffTime.GmtDirection
                    .Hour = sourceList.Item(Index).OffTime.Hour
                    .Minute = sourceList.Item(Index).OffTime.Minute
                End With

                destList.Add(itemAction)

            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As V74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As _
                                                                                        V74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Creates the lunch-time object only when the caller has none. Otherwise it overwrites
            ' that object's fields and the nested on and off time objects it already holds.
            If dest Is Nothing Then dest = New V74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As V31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As V74.Device.AdminSetting.Permanent.Parameter.COverTime) As _
                                                                                    V74.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New V74.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The overtime password and its enable flag are copied as they are.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class

End Namespace
