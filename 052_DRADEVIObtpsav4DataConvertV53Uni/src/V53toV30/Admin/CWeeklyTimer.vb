' Copies V53 weekly timer settings into V30 objects field by field. ConvertItem fills the
' top-level timer and hands the day list, lunch break and overtime sections to ConvertList,
' ConvertLunchTime and ConvertOverTime. It passes the existing V30 sub-objects so that they are
' filled in place, or created when missing. No value is transformed; each field is assigned as is.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V53toV30.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Creates dest when it is Nothing; the caller sees the new object both through ByRef and
    ''' through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' ConvertList would also return a new empty collection here, so both branches replace
            ' the list dest held before rather than merging into it.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime and OverTime are passed ByRef, so an existing sub-object is
            ' updated and a missing one is created, then assigned back to dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only FaxPrint and PcPrint are copied, and the Permission object must already exist
            ' on dest, because it is not created here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V30 collection with one setting per source entry, in the same order, copying
    ''' the enable flag, the week and the on and off times field by field.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim cnt As Integer = 0
        Dim dest As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For cnt = 0 To sourceList.Count - 1
            ' A fresh setting is created on each pass so the entries stay independent; reusing one
            ' instance would add the same object again and again.
            temp = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With temp
                .IsEnable = sourceList.Item(cnt).IsEnable
                .Week = sourceList.Item(cnt).Week
                With .OnTime
                    .Enable = sourceList.Item(cnt).OnTime.Enable
                    .GmtDirection = sourceList.Item(cnt).OnTime.GmtDirection
                    .Hour = sourceList.Item(cnt).OnTime.Hour
                    .Minute = sourceList.Item(cnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(cnt).OffTime.Enable
                    .GmtDirection = sourceList.Item(cnt).OffTime.GmtDirection
                    .Hour = sourceList.Item(cnt).OffTime.Hour
                    .Minute = sourceList.Item(cnt).OffTime.Minute
                End With
            End With
            dest.Add(temp)
        Next

        Return dest

    End Function

    ''' <summary>
    ''' Copies the enable flag and both the on and off times into dest, creating dest when it is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the overtime password and its two enable flags unchanged into dest, creating dest
    ''' when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
