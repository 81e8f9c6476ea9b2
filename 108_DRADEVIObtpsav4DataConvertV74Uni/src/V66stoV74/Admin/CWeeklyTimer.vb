' Converts weekly timer administration settings from the V66s data objects into their V74
' counterparts by copying fields one by one. ConvertItem is the entry point. It fills a
' destination that the caller supplies or that it creates, hands the schedule list to ConvertList,
' and hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. It passes
' the destination's current sub-objects to those two methods, so they are updated in place when
' present. Nested parts such as Permission, OnTime and OffTime are written into rather than
' replaced, so they must already exist on the V74 objects.
Imports CV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports CV66s = DRADEVIO.bt.psa.v4.DataObjectV66s
Imports CV30 = DRADEVIO.bt.psa.v4.DataObjectV30
Imports CV32 = DRADEVIO.bt.psa.v4.DataObjectV32


Namespace V66stoV74.Admin
Public Class CWeeklyTimer

    ''' <summary>ウィークリータイマー設定の変換</summary>
    Public Overloads Shared Function ConvertItem(ByVal source As CV66s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As CV74.Device.AdminSetting.Permanent.CWeeklyTimer) As CV74.Device.AdminSetting.Permanent.CWeeklyTimer

        ' When the caller passes Nothing, a new V74 object is created; because dest is ByRef, the
        ' caller's variable and the return value then refer to that same object.
        If dest Is Nothing Then
            dest = New CV74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable            'IsExecute
            ' An empty source list gets a fresh empty collection directly; ConvertList would also
            ' return an empty collection for zero items, because its loop runs 0 To -1.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The destination's current LunchTime is passed as dest, so an existing object is
            ' filled in place and only a missing one is replaced; OverTime below follows the same
            ' pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not recreated here, so dest must already hold one; only the fax and PC
            ' print flags are taken from the source.
            With .Permission
                ' 権限(印刷)[FAX]
                .FaxPrint = source.Permission.FaxPrint
                ' 権限(印刷)[PC]
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>ウィークリータイマー設定リストの変換</summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As CV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim CntI As Integer = 0
        Dim _List As New CV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Items are rebuilt in source order, so index n of the result corresponds to index n of
        ' the source list.
        For CntI = 0 To sourceList.Count - 1
            Dim _Item As New CV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            _Item.IsEnable = sourceList(CntI).IsEnable
            _Item.Week = sourceList(CntI).Week

            '2016.02.09 START --
            With _Item.OnTime
                ' Enable, GmtDirection, Hour and Minute are copied as they are, with no range
                ' check; a source Hour of 25 would reach the V74 item unchanged.
                .Enable = sourceList(CntI).OnTime.Enable
                .GmtDirection = sourceList(CntI).OnTime.GmtDirection
                .Hour = sourceList(CntI).OnTime.Hour
                .Minute = sourceList(CntI).OnTime.Minute
            End With
            With _Item.OffTime
                .Enable = sourceList(CntI).OffTime.Enable
                .GmtDirection = sourceList(CntI).OffTime.GmtDirection
                .Hour = sourceList(CntI).OffTime.Hour
                .Minute = sourceList(CntI).OffTime.Minute
            End With
            '2016.02.09 END --

            _List.Add(_Item)
        Next

        Return _List
    End Function

    ''' <summary>昼休み設定の変換</summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As CV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As CV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New CV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            ' The lunch on/off times use the same four-field copy as the weekly schedule items,
            ' written into the existing OnTime and OffTime objects of dest.
            .IsEnable = source.IsEnable            'IsExecute
            '2016.02.09 START --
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
            '2016.02.09 END --
        End With
        Return dest
    End Function

    ''' <summary>残業設定の変換</summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As CV66s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As CV74.Device.AdminSetting.Permanent.Parameter.COverTime) As CV74.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New CV74.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            ' The overtime password is carried over verbatim, with no transformation.
            .IsEnable = source.IsEnable        ' Enabel/Disable
            .Password = source.Password        ' Password
            .IsPasswordEnable = source.IsPasswordEnable                     ' Enabel/Disable
        End With
        Return dest
    End Function

End Class
End Namespace
