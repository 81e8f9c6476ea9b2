' Converts a V65 weekly timer admin setting into its V40 counterpart. ConvertItem is the entry
' point. It copies the timer's enable flag and print permissions, and it passes the weekly
' schedule to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. The converters that take a ByRef destination all work the same way: they reuse
' the destination object if one is given and create it if it is Nothing. They then overwrite its
' fields from the source and return it, so the caller can assign the result.
Namespace V65toV40.Admin
    Public Class CWeeklyTimer

#Region "Convert CWeeklyTimer"
        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing, the new timer is written back to the
        ''' caller's variable as well as returned. Fields of an existing dest that are not assigned
        ''' below keep their previous values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty V40 collection, and a non-empty one is
                ' rebuilt item by item. Either way, the destination gets a new collection object
                ' rather than the source's.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the destination's current LunchTime lets ConvertLunchTime fill that
                ' object in place when it exists. The result is assigned back, so a newly created
                ' one is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax and PC print permissions are copied. The destination Permission
                ' object must already exist, because it is not created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
#End Region

#Region "Convert CWeeklyTimerSettingCollection"
        ''' <summary>
        ''' Builds a new V40 collection with one new setting per source entry, in the same order.
        ''' Each setting gets the enable flag, the week value and the on and off times, copied field
        ''' by field. An empty source yields an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim Index As Integer = 0
            Dim destList As New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For Index = 0 To sourceList.Count - 1
                Dim setting As New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With setting
                    .IsEnable = sourceList(Index).IsEnable
                    .Week = sourceList(Index).Week
                    ' The on and off times each carry an enable flag, a GMT direction, an hour and
                    ' a minute, all copied as they are with no range checks.
                    With .OnTime
                        .Enable = sourceList(Index).OnTime.Enable
                        .GmtDirection = sourceList(Index).OnTime.GmtDirection
                        .Hour = sourceList(Index).OnTime.Hour
                        .Minute = sourceList(Index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(Index).OffTime.Enable
                        .GmtDirection = sourceList(Index).OffTime.GmtDirection
                        .Hour = sourceList(Index).OffTime.Hour
                        .Minute = sourceList(Index).OffTime.Minute
                    End With
                End With
                destList.Add(setting)
            Next
            Return destList
        End Function
#End Region

#Region "Convert CLunchTime"
        ''' <summary>
        ''' Uses the same reuse-or-create pattern as ConvertItem. The OnTime and OffTime sub-objects
        ''' of dest are written into, not replaced.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
#End Region

#Region "Convert COverTime"
        ''' <summary>
        ''' Copies the overtime enable flag, password and password-enable flag unchanged into a
        ''' reused or new destination.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime()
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
