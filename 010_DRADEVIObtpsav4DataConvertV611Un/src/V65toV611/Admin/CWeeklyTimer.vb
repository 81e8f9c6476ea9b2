' Converts a V65 weekly timer admin setting into its V611 counterpart, copying each field
' unchanged. ConvertItem is the entry point: it fills the destination, or creates it, and hands
' the day-by-day schedule to ConvertList. It passes the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime, which follow the same create-if-Nothing-then-fill pattern.
' Nested objects such as Permission and the On/Off times are written in place, so the destination
' objects must already hold them.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Namespace V65toV611.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef: when it is Nothing, a new V611 timer is created and also stored in the
        ''' caller's variable; otherwise the caller's object is updated in place, and the same
        ''' reference is returned. source and its nested members must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Dim d As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            d = dest
            With d
                'Weeklytimer
                .IsEnable = source.IsEnable
                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                'LunchTime 
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                'OverTime 
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'Permission
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection holding one new V611 setting per source entry, in source order;
        ''' for example, three source settings yield three. sourceList must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim os As Parameter.CWeeklyTimerSetting
            Dim od As Parameter.CWeeklyTimerSettingCollection
            od = New Parameter.CWeeklyTimerSettingCollection
            For index = 0 To sourceList.Count - 1
                os = New Parameter.CWeeklyTimerSetting
                With os
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    ' OnTime and OffTime are filled through the sub-objects the new setting
                    ' already holds.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                od.Add(os)
            Next
            Return od
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Parameter.CLunchTime) As Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New Parameter.CLunchTime
            End If
            Dim d As Parameter.CLunchTime
            d = dest
            With d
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
        ''' Copies the overtime switch, the password and the password switch as they are.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Parameter.COverTime) As Parameter.COverTime
            If dest Is Nothing Then
                dest = New Parameter.COverTime
            End If
            Dim d As Parameter.COverTime
            d = dest
            With d
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class

End Namespace
