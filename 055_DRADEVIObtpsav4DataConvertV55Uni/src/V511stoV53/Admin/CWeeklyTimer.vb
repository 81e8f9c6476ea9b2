' Converts the device's permanent weekly on/off timer settings from the V511s object model into
' the V53 one. ConvertItem is the entry point. It fills a V53 timer, rebuilds the setting list
' through ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. All members are shared and keep no state between calls. Every value is copied
' unchanged, with no range checks or translation.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V511stoV53.Common
Namespace V511stoV53.Admin
Public Class CWeeklyTimer

    'Device/AdminSetting/Permanent
#Region "WeeklyTimer"

#Region "WeeklyTimer"
    ''' <summary>
    ''' Because dest is ByRef, a timer created here also reaches the caller's variable, and the same
    ''' object is returned. The source, its setting list, LunchTime, OverTime and Permission are all
    ''' read directly, so each must be set.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches replace the list dest held before, so old entries are never merged. An
            ' empty source gets a fresh empty V53 collection.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime is passed as the destination, so an existing object is filled
            ' in place and only replaced when it is Nothing. OverTime on the next line works the
            ' same way.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Permission itself is not replaced; only its two print flags are copied onto the
            ' object dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V53 collection with one new entry per source entry, in source order. For
    ''' example, a three-entry source gives entries at indices 0, 1 and 2.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1 Step 1
            destItem = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With destItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are filled in place on the objects the new setting already
                ' holds. Enable flag, GMT direction, hour and minute are copied unchanged.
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
            destList.Add(destItem)
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Creates the destination when it is Nothing, then overwrites its enable flag and both time
    ''' points from the source.
    ''' </summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' Copies the overtime enable flag, the password and the password-enable flag unchanged onto
    ''' the destination, creating it when it is Nothing.
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

#End Region
#End Region
End Class
End Namespace
