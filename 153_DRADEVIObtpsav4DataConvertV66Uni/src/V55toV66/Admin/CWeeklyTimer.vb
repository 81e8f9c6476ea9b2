' Copies a V55 weekly timer admin setting into the V66 object model, field by field. ConvertItem
' is the entry point: it fills or creates the V66 timer, passes the per-day setting list to
' ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime, and copies
' the two permission flags itself. Each helper with a ByRef dest reuses a destination object when
' one is passed and creates one only when it is Nothing. It then returns the filled object as
' well.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Namespace V55toV66.Admin
Public Class CWeeklyTimer
    

    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller passes a variable holding Nothing, the object created
        ' here is also stored back into that variable.
        If IsNothing(dest) Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' source.WeeklyTimerSettingList must not be Nothing because Count is read. Both
            ' branches assign a new collection, so any list already on dest is replaced.
            ' ConvertList would also return an empty collection for a Count of 0, because For 0 To
            ' -1 runs no iterations.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime and OverTime of dest are passed in so they are filled in place
            ' when present. The helpers create them when they are Nothing, and the returned object
            ' is assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only FaxPrint and PcPrint are carried over, and the Permission object already on
            ' dest is written into rather than created here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V66 collection holding one new setting per source entry, in the same order, so
    ''' three source entries give items 0, 1 and 2. The on and off times of each entry are copied
    ''' field by field into the OnTime and OffTime objects of the new setting.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim Return_value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return_value = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim data As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            data = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With data
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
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
            Return_value.Add(data)
        Next i

        Return Return_value

    End Function

    ''' <summary>
    ''' Fills dest, creating it when it is Nothing, with the enable flag and with the enable flag,
    ''' GMT direction, hour and minute of both the on time and the off time. source and its OnTime
    ''' and OffTime must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If IsNothing(dest) Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Uses the same pattern for overtime: it creates dest when it is Nothing and copies the enable
    ''' flag, the password and the password-enable flag unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        If IsNothing(dest) Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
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
