' Converts weekly timer administrator settings from the V613 data objects into V74 ones by copying
' each field across. ConvertItem is the entry point: it fills an existing or new V74 object, hands
' the per-day entries to ConvertList and the lunch-time and overtime blocks to ConvertLunchTime
' and ConvertOverTime. The three functions that take a ByRef destination follow one pattern:
' create the destination only when it is Nothing, write into it, and return that same object so
' the caller's variable and the return value agree.
Namespace V613toV74.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            ' An existing destination is updated in place rather than replaced, so any field not
            ' copied below keeps its prior value; because dest is ByRef, a newly created object is
            ' also handed back through the argument.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                ' IsEnable
                .IsEnable = source.IsEnable

                ' WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list still yields a fresh empty collection, so any entries
                    ' dest already held are dropped rather than kept.
                    .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                With .Permission
                    ' Only the two print permissions are copied, and they are written into the
                    ' Permission object dest already holds, so that member must be non-null here.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim depCollection As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For count As Integer = 0 To sourceList.Count - 1

                ' Each source entry becomes a new V74 element appended in the same order, so index
                ' n in the result matches index n in sourceList; an empty source gives an empty
                ' collection.
                Dim tempElement As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' WeeklyTimerSetting
                ' IsEnable
                tempElement.IsEnable = sourceList(count).IsEnable

                ' Week
                tempElement.Week = sourceList(count).Week

                With tempElement
                    ' OnTime
                    With .OnTime
                        ' The on and off times are written into the OnTime and OffTime objects the
                        ' new element already exposes, so those members must exist once the
                        ' element is constructed.
                        .Enable = sourceList(count).OnTime.Enable
                        .GmtDirection = sourceList(count).OnTime.GmtDirection
                        .Hour = sourceList(count).OnTime.Hour
                        .Minute = sourceList(count).OnTime.Minute
                    End With

                    ' OffTime
                    With .OffTime
                        .Enable = sourceList(count).OffTime.Enable
                        .GmtDirection = sourceList(count).OffTime.GmtDirection
                        .Hour = sourceList(count).OffTime.Hour
                        .Minute = sourceList(count).OffTime.Minute
                    End With
                End With

                depCollection.Add(tempElement)
            Next count

            Return depCollection
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                ' IsEnable
                .IsEnable = source.IsEnable

                ' OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                ' IsEnable
                .IsEnable = source.IsEnable

                ' Password
                .Password = source.Password

                ' IsPasswordEnable
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function


    End Class
End Namespace
