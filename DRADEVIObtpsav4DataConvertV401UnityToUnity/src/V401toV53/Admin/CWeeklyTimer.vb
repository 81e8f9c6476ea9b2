' Copies a V401 weekly timer admin setting into the V53 model. ConvertItem sets the enable flag
' and the permissions directly, and passes the per-day timer list, the lunch break and the
' overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. ConvertItem and the two
' single-object helpers take a ByRef destination. They create it when it is Nothing, otherwise
' fill it in place, and return it, so the caller may use either the argument or the result. The
' timer list is always rebuilt as a new collection. Source objects and their nested members are
' read without null checks and must all be present.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V401toV53.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest and returns it. When dest is Nothing, a new V53 timer is created and, since
        ''' dest is ByRef, written back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V53.Device.AdminSetting.Permanent.CWeeklyTimer) As V53.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New V53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch leaves a newly built collection, so settings dest held before are
                ' discarded. An empty source gives an empty list, not Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime is passed so it is filled in place when present or
                ' created when Nothing. Assigning the result back means dest always ends up
                ' holding it.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Writes into the Permission object dest already holds, so that member must be
                ' non-null whether dest was reused or newly constructed.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function


        ''' <summary>
        ''' Builds a new collection with one V53 setting per source entry, keeping source order. Two
        ''' source entries run the loop for 0 and 1 and add two items. An empty source runs it zero
        ''' times (0 To -1) and returns an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim listIterator As Integer = 0

            For listIterator = 0 To sourceList.Count - 1
                Dim tempItem As New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tempItem
                    .IsEnable = sourceList(listIterator).IsEnable
                    .Week = sourceList(listIterator).Week
                    ' OnTime and OffTime are written through, not replaced, so the newly
                    ' constructed setting must already hold these objects.
                    With .OnTime
                        .Enable = sourceList(listIterator).OnTime.Enable
                        .GmtDirection = sourceList(listIterator).OnTime.GmtDirection
                        .Hour = sourceList(listIterator).OnTime.Hour
                        .Minute = sourceList(listIterator).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(listIterator).OffTime.Enable
                        .GmtDirection = sourceList(listIterator).OffTime.GmtDirection
                        .Hour = sourceList(listIterator).OffTime.Hour
                        .Minute = sourceList(listIterator).OffTime.Minute
                    End With
                End With
                dest.Add(tempItem)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same create-or-fill pattern as ConvertItem and copies the enable flag and
        ''' both times field by field.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New V53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password is copied unchanged along with the overtime and password enable flags.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V53.Device.AdminSetting.Permanent.Parameter.COverTime) As V53.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New V53.Device.AdminSetting.Permanent.Parameter.COverTime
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
