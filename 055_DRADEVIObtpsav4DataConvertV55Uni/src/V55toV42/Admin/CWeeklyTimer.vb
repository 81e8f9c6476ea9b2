' Copies a V55 weekly timer admin setting into the V42 object model, field by field. ConvertItem
' is the entry point: it fills or creates the V42 timer, builds a fresh settings list through
' ConvertList, and hands the lunch-time and over-time parts to ConvertLunchTime and
' ConvertOverTime together with the destination's current sub-objects. Each converter creates its
' destination when it is passed Nothing, writes the source values into it and returns it. Callers
' can therefore use either the ByRef argument or the return value.
Imports DRADEVIO.bt.psa.v4

Namespace V55toV42.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Nothing here checks source, its WeeklyTimerSettingList, LunchTime, OverTime or
        ''' Permission for null, so all of them must be set. dest.Permission must also exist,
        ''' because its fields are written in place rather than replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches give the destination a new collection, so any entries it held
                ' before are dropped rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then

                    .WeeklyTimerSettingList = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the destination's own LunchTime means an existing object is updated in
                ' place. If it is Nothing, ConvertLunchTime creates one, and this assignment
                ' stores it back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim ResultList As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim targetItem As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Entries are appended in source order, so index n in the result matches index n in
            ' the source. An empty source yields an empty collection.
            For index = 0 To sourceList.Count - 1
                '生成
                targetItem = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With targetItem
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    ' The enable flag, GMT direction, hour and minute are written into the OnTime
                    ' and OffTime objects reached through the new entry, so those must be non-null
                    ' right after construction.
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With
                End With
                ResultList.Add(targetItem)
            Next
            Return ResultList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, alongside its enable flag; nothing here checks or
                ' transforms it.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
