' Copies a v60 weekly timer setup into the v612 object model, one field at a time, changing no
' values on the way. ConvertItem is the entry point. It fills or creates the target, passes the
' timer setting list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime, and stores each result back on the target. The two ByRef helpers follow the
' same contract as ConvertItem: the caller passes an existing v612 object to overwrite, or Nothing
' to get a new one. Either way, the caller's variable ends up pointing at the returned object.
Namespace V60toV612.Admin
    ''' <summary>
    ''' WeeklyTimer data change
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert item from v60 to v612
        ''' </summary>
        ''' <param name="source">Data of device v60</param>
        ''' <param name="dest">Data of device v612</param>
        ''' <returns>Return data of device v612</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, creating the object here also updates the caller's variable,
            ' so the caller holds the same instance that is returned.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The source list must not be Nothing, because Count() is called on it directly.
                ' An empty list gets a new empty v612 collection. ConvertList would also return an
                ' empty one, so in both branches the target gets a new collection that shares no
                ' objects with the source.
                If source.WeeklyTimerSettingList.Count() = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' .LunchTime is a property passed ByRef, so VB copies it in and writes it back
                ' after the call. If it was Nothing, the helper's new object reaches dest both
                ' through that write-back and through this assignment.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '------ add 20141203 start
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Both print permissions are written into the Permission object that dest already
                ' holds, not into a new one, so that object must exist before this method runs.
                .Permission.PcPrint = source.Permission.PcPrint
                '------ add 20141203 end
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert list of Weeklytimer item of device from v60 to v612
        ''' </summary>
        ''' <param name="sourceList">List of source WeeklyTimer item</param>
        ''' <returns>List of dest WeeklyTimer item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new v612 collection with one new setting per source entry, kept in index
            ' order. For example, three source entries at 0, 1 and 2 give three new objects added
            ' at 0, 1 and 2. A zero count runs no iterations and returns an empty collection.
            Dim i As Integer = 0
            Dim objDest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimeSettingData As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                WeeklyTimeSettingData = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With WeeklyTimeSettingData
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' The on and off times are written into the sub-objects the new setting
                    ' already holds. The enable flag, GMT direction, hour and minute are copied as
                    ' they are.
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
                objDest.Add(WeeklyTimeSettingData)
            Next

            Return objDest

        End Function

        ''' <summary>
        ''' Convert lunch time from v60 to v612
        ''' </summary>
        ''' <param name="source">Source lunch time data</param>
        ''' <param name="dest">Dest lunch time data</param>
        ''' <returns>Return dest data object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
                                                ) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same ByRef contract as ConvertItem. An existing dest is overwritten in place, so any
            ' member not set below keeps its earlier value.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Convert overtime data from v60 to v612
        ''' </summary>
        ''' <param name="source">Source overtime data</param>
        ''' <param name="dest">Dest overtime data</param>
        ''' <returns>Return dest data object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
                                               ) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime password and its enable flag are copied verbatim, with no encoding or
            ' checking here.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime()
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
