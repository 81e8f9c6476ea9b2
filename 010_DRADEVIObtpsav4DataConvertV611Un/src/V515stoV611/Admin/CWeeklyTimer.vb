' Converts the weekly timer admin settings from the V515s data objects into their V611
' counterparts. ConvertItem is the entry point. It fills either a V611 object the caller supplies
' or a new one, and rebuilds the per-day schedule through ConvertList. It then hands the
' lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime, which update those V611
' sub-objects in place. All members are Shared and keep no state. The source is read field by
' field without Nothing checks, so a Nothing source or source sub-object raises a
' NullReferenceException.
Namespace V515stoV611.Admin
Public Class CWeeklyTimer

#Region "Convert"
    ''' <summary>
    ''' dest is ByRef. If the caller passes Nothing, the object created here is written back into
    ''' the caller's variable and also returned. A dest that is not Nothing is updated in place, and
    ''' any member not assigned below keeps its value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                  ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        'DataObject
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            'メンバのコピー --------------------------------------------------------------
            .IsEnable = source.IsEnable
            ' Both branches store a new V611 collection that replaces whatever list dest held. An
            ' empty source gives an empty list, which is the same result ConvertList would give,
            ' so this branch only skips the loop.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the property .LunchTime ByRef makes VB copy it in and write the helper's
            ' dest back after the call. The assignment then stores the same returned object again.
            ' OverTime on the next line works the same way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            '追加機能
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Creates one new V611 setting for each source entry and adds them in index order. A source of
    ''' 7 entries yields 7 results in the same order, and no source object is placed in the result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iRet As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intIndex As Integer = 0

        For intIndex = 0 To sourceList.Count - 1
            Dim oCWeeklyTimerSetting As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With oCWeeklyTimerSetting
                .IsEnable = sourceList.Item(intIndex).IsEnable
                .Week = sourceList.Item(intIndex).Week
                ' The on and off times copy the same four fields. Hour and Minute pass through
                ' unchanged, with no range check or GMT adjustment applied here.
                With .OnTime
                    .Enable = sourceList.Item(intIndex).OnTime.Enable
                    .GmtDirection = sourceList.Item(intIndex).OnTime.GmtDirection
                    .Hour = sourceList.Item(intIndex).OnTime.Hour
                    .Minute = sourceList.Item(intIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(intIndex).OffTime.Enable
                    .GmtDirection = sourceList.Item(intIndex).OffTime.GmtDirection
                    .Hour = sourceList.Item(intIndex).OffTime.Hour
                    .Minute = sourceList.Item(intIndex).OffTime.Minute
                End With
            End With
            iRet.Add(oCWeeklyTimerSetting)
        Next

        Return iRet

    End Function

    ''' <summary>
    ''' Uses the same pattern as ConvertItem: dest is created only when it is Nothing. Then IsEnable
    ''' and both time blocks are overwritten field by field, and the result is also returned.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                        ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
        'DataObject
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            'メンバのコピー --------------------------------------------------------------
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        'DataObject
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            'メンバのコピー --------------------------------------------------------------
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied exactly as they are stored in the V515s
            ' object.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
