' Copies a v4.2.1 weekly timer setting into the v55 weekly timer type, one field at a time.
' ConvertItem is the entry point: it fills the top-level flags, then hands the per-day schedule
' list to ConvertList, the lunch-time block to ConvertLunchTime and the overtime block to
' ConvertOverTime. ConvertLunchTime and ConvertOverTime fill an existing v55 object when they are
' given one and create one only when given Nothing. No values are translated; each v55 field takes
' the matching v4.2.1 value as it is.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV55.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' convert v4.2.1 Weekly Timer to v55 Weekly Timer
        ''' </summary>
        ''' <param name="source">v4.2.1 Weekly Timer</param>
        ''' <param name="dest">v55 Weekly Timer</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, the object created here also replaces the caller's Nothing
            ' variable, so the caller and the return value refer to the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ''' 0000489 start
            With dest
                .IsEnable = source.IsEnable

                'change weeklytimer collection 
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime and OverTime objects are passed back in so they are
                ' updated in place when present; only a Nothing sub-object is replaced with a new
                ' instance. The result is then assigned back to the property.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written through without being created here, so dest must already
                ' hold a Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
                ''' 0000489 end
            End With

            ' This is the same object the caller's dest variable now points to.
            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingList in v421 change to v55 format
        ''' </summary>
        ''' <param name="sourceList">v421 WeeklyTimerSettingList</param>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new v55 collection with one item per source record, in the same order. For
            ' example, three source records at indexes 0 to 2 give three new items at indexes 0 to
            ' 2. An empty source leaves the loop unrun and returns an empty collection.
            Dim recordIndex As Integer = 0

            ' The function name acts as the result variable, so this collection is what the
            ' function returns.
            ConvertList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim collectionItem As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For recordIndex = 0 To sourceList.Count - 1
                collectionItem = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With collectionItem
                    .IsEnable = sourceList(recordIndex).IsEnable
                    .Week = sourceList(recordIndex).Week

                    ' The OnTime and OffTime objects are written into without being created, so
                    ' each new CWeeklyTimerSetting must already hold them.
                    With .OnTime
                        .Enable = sourceList(recordIndex).OnTime.Enable
                        ' GmtDirection, Hour and Minute are copied as they are, with no range
                        ' check or time-zone adjustment.
                        .GmtDirection = sourceList(recordIndex).OnTime.GmtDirection
                        .Hour = sourceList(recordIndex).OnTime.Hour
                        .Minute = sourceList(recordIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(recordIndex).OffTime.Enable
                        .GmtDirection = sourceList(recordIndex).OffTime.GmtDirection
                        .Hour = sourceList(recordIndex).OffTime.Hour
                        .Minute = sourceList(recordIndex).OffTime.Minute
                    End With

                End With

                'add collection item to result
                ConvertList.Add(collectionItem)
            Next
        End Function

        ''' <summary>
        ''' convert v4.2.1 lunchtime setting to v55 lunchtime setting
        ''' </summary>
        ''' <param name="source">v4.2.1 lunchtime setting</param>
        ''' <param name="dest">v55 lunchtime setting</param>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                  ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pattern as ConvertItem: the caller's dest is reused when present, or a new one
            ' is created and written back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable

                'convert datetimeinfo
                With .OnTime
                    ' The OnTime and OffTime sub-objects of dest must already exist, because only
                    ' their fields are assigned here.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                'convert datetimeinfo2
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
        ''' convert v4.2.1 overtime setting to v55 overtime setting
        ''' </summary>
        ''' <param name="source">v4.2.1 overtime setting</param>
        ''' <param name="dest">v55 overtime setting</param>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                  ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Only three fields are copied, and any other property of an existing dest is kept as
            ' it was.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over as the same value, with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
