' Converts V71 weekly timer settings into V55 ones. ConvertItem fills the destination timer and
' replaces its per-day schedule list with one built by ConvertList. It updates the lunch-time and
' overtime parts through ConvertLunchTime and ConvertOverTime and copies the print permissions.
' Each helper creates its V55 object when handed Nothing, so callers may pass an empty
' destination.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace V71toV55.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' dest is ByRef and required, but Nothing is accepted: a new timer is created and the
        ''' caller's variable is set to it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable()
                ' The schedule list is replaced, never merged. Both branches yield an empty new
                ' collection for an empty source; otherwise ConvertList builds one entry per
                ' source entry.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passes dest's current lunch-time object so it is updated in place, or created
                ' when it is Nothing, and stores the returned object back. ConvertOverTime is used
                ' the same way on the next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the object that dest already holds, so that object
                ' must exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V55 collection with one new setting per source entry, in source order. It
        ''' copies the enable flag, the weekday and the on and off times field by field, and an
        ''' empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iIndex As Integer = 0
            Dim retList As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim wTimer As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For iIndex = 0 To sourceList.Count - 1
                wTimer = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With wTimer
                    .IsEnable = sourceList.Item(iIndex).IsEnable
                    .Week = sourceList.Item(iIndex).Week
                    With .OnTime
                        .Enable = sourceList.Item(iIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OnTime.Hour
                        .Minute = sourceList.Item(iIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(iIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OffTime.Hour
                        .Minute = sourceList.Item(iIndex).OffTime.Minute
                    End With
                End With
                retList.Add(wTimer)
            Next
            Return retList
        End Function
        ''' <summary>
        ''' Copies the lunch-time enable flag and the on and off times into dest, creating dest when
        ''' it is Nothing. OnTime and OffTime are written in place, so dest must already hold them.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, password and password flag into dest, creating dest
        ''' when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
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
