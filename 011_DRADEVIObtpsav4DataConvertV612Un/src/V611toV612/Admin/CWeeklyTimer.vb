' Converts the V611 weekly timer admin setting into its V612 counterpart by copying fields across.
' ConvertItem is the entry point. It fills or creates the destination, rebuilds the on/off
' schedule list through ConvertList, and hands the lunch and overtime blocks to ConvertLunchTime
' and ConvertOverTime. Each of those three Convert functions that takes a destination takes it
' ByRef, creates it when it is Nothing and returns that same object, so a caller can use either
' the return value or the updated argument. No source object is checked for Nothing, so every
' source section read here must exist.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace V611toV612.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Callers may pass Nothing for dest. The source itself, its WeeklyTimerSettingList,
        ''' LunchTime, OverTime and Permission must all be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The destination list is always replaced, never merged. An empty source gives a
                ' fresh empty collection and a non-empty one gives ConvertList's new collection,
                ' so any entries already in dest are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing dest.LunchTime goes in ByRef, so its fields are overwritten in
                ' place. When it is Nothing, a new instance is created and assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into rather than created, so dest.Permission must already
                ' be non-Nothing.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destinationList As New CWeeklyTimerSettingCollection
            Dim dest As CWeeklyTimerSetting
            ' Order is kept, so source entry i becomes destination entry i. For example, a source
            ' of 3 entries gives 3 new entries at indexes 0 to 2.
            For i = 0 To sourceList.Count - 1
                dest = New CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are filled, not created, so a new CWeeklyTimerSetting
                    ' must already supply both objects.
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

                destinationList.Add(dest)
            Next

            Return destinationList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as stored, with no conversion.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
