' Converts a V3.0 weekly power timer admin setting into its V5.0 counterpart, field by field.
' ConvertItem is the entry point. It copies the enable flag, builds the schedule list through
' ConvertList, and passes the lunch-time and overtime sub-objects to ConvertLunchTime and
' ConvertOverTime. Each ByRef converter follows the same contract: a Nothing destination is
' replaced by a new object, an existing one is overwritten in place, and that same reference is
' returned. No state is shared between calls, so they can run in any order.
Namespace V30toV50.Admin

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a caller that passes Nothing gets the new object in its own
            ' variable as well as in the return value.
            If dest Is Nothing Then
                dest = New v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable()

                ' Either branch replaces the destination list outright, so entries already in dest
                ' are dropped rather than merged. An empty source gives an empty V5.0 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current sub-object of dest is passed in, so it is updated in place when
                ' present or created when Nothing, and the returned reference is stored back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two print permissions are copied; any other members of dest's existing
                ' Permission object keep their previous values.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh collection with one new V5.0 setting per source entry, in the same index
        ''' order; for example, three source entries give three entries at positions 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0


            Dim newList As New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim newElement As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To (sourceList.Count - 1)
                newElement = New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With newElement
                    .IsEnable = sourceList.Item(i).IsEnable()
                    .Week = sourceList.Item(i).Week
                    ' On and off times are copied member by member into the new element's own
                    ' sub-objects rather than sharing the V3.0 objects.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With

                newList.Add(newElement)
            Next i
            Return newList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                 ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable()
                With dest.OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                With dest.OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable()
                ' The password is copied as is, together with whether password protection is
                ' switched on.
                .Password = source.Password()
                .IsPasswordEnable = source.IsPasswordEnable()
            End With
            Return dest
        End Function

    End Class

End Namespace
