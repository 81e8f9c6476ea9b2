' Converts the weekly timer admin settings from the V512s data objects into their V53
' counterparts, field by field. ConvertItem is the entry point: it fills or creates the
' destination timer and builds a new schedule collection through ConvertList. It hands the nested
' lunch-time and overtime objects to ConvertLunchTime and ConvertOverTime, each of which fills the
' object it is given or creates one when that object is Nothing. No state is kept between calls;
' each method reads only its source argument and writes only the destination it returns.
Option Strict On

Namespace V512stoV53.Admin
    Public Class CWeeklyTimer

        '-------------------------------------------------------------------
        ' 機能: 1アイテムの変換 (クラス)
        ' 引数: source：変換元
        '       dest：変換先
        ' 戻値: CWeeklyTimer
        '-------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer  _
                                                    , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                        As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a new object created here is also written back to the
            ' caller's variable, and that same object is returned; source and the nested objects
            ' read from it must be non-null, as each is dereferenced directly.
            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' The schedule list is always replaced by a new V53 collection, so any entries
                ' dest held before are discarded; the source list must not be Nothing, since Count
                ' is read from it.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property .LunchTime ByRef makes VB copy it in and back out, so if it
                ' was Nothing the instance created by ConvertLunchTime is stored on it; the return
                ' value is then assigned to the same property again.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two print permissions are copied, and the Permission object already on
                ' dest is updated in place rather than replaced.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        '-------------------------------------------------------------------
        ' 機能: リストの変換
        ' 引数: sourceList：変換元
        ' 戻値: CWeeklyTimerSettingCollection
        '-------------------------------------------------------------------
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Int32 = 0
            Dim tempWeeklyTimerSetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim tempWeeklyTimerSettingList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Entries are rebuilt one by one in source index order, so a source of three settings
            ' at indexes 0 to 2 yields a new collection of three settings in the same order.
            For i = 0 To sourceList.Count - 1
                tempWeeklyTimerSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tempWeeklyTimerSetting
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    ' The on and off times are written into the objects the new setting already
                    ' exposes, copying enable flag, GMT direction, hour and minute without any
                    ' range check or conversion.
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
                tempWeeklyTimerSettingList.Add(tempWeeklyTimerSetting)
            Next
            Return tempWeeklyTimerSettingList
        End Function

        '-------------------------------------------------------------------
        ' 機能: 1アイテムの変換 (クラス)
        ' 引数: source：変換元
        '       dest：変換先
        ' 戻値: CLunchTime
        '-------------------------------------------------------------------
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                        ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                        As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time carries the same four time fields as a schedule entry, copied as they are
            ' for both OnTime and OffTime.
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

        '-------------------------------------------------------------------
        ' 機能: 1アイテムの変換 (クラス)
        ' 引数: source：変換元
        '       dest：変換先
        ' 戻値: COverTime
        '-------------------------------------------------------------------
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                        ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                            As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only the enable flag and the password pair are copied, and the password value passes
            ' through unchanged.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest
        End Function
    End Class
End Namespace
