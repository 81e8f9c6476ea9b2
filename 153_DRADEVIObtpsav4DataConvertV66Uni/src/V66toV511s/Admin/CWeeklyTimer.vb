' Copies the weekly timer admin settings from the V66 data objects into the V511s data objects,
' field by field and without changing any value. ConvertItem fills the top-level object. It hands
' the day schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each ConvertX method that takes a ByRef dest reuses an existing destination
' object, creates one when it is Nothing, and returns that same object. ConvertList instead always
' builds a fresh collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent

Namespace V66toV511s.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a newly created object also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a new empty collection, and so does ConvertList. In
                ' both cases any list already on dest is replaced rather than merged.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in so that it is filled in place
                ' when present. The returned object is assigned back so that a newly created one
                ' is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is updated on the destination's existing object rather than replaced,
                ' so it must already exist on dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, appended in source index
        ''' order. For example, three source entries give three entries at positions 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ConvertList = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1

                Dim weekTimerSetting As New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With weekTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled on the sub-objects that the new setting
                    ' already holds. No new time objects are assigned.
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

                ConvertList.Add(weekTimerSetting)

            Next

            Return ConvertList

        End Function

        ''' <summary>
        ''' Copies the enable flag and the on and off times unchanged into dest, creating dest when
        ''' it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password-enable flag as they are. The
        ''' password is not transformed.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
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
