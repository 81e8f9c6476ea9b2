' Copies a V4.21 weekly-timer admin setting into the V69 object of the same shape. ConvertItem is
' the entry point. It fills the destination or creates it, and it rebuilds the per-day timer list
' through ConvertList. It hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, passing the destination's current sub-objects so they are filled in place when
' they already exist. Every value is copied unchanged, with no range check or translation.
Option Strict On

Imports CommonCSVDataV42MG = DRADEVIO.bt.psa.v4.DataObjectV421
Imports DeviceCSVDataV69MG = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V421toV69.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 指定したクラスの全てのプロパティを設定する
        ''' </summary>
        ''' <param name="source">取得するオブジェクト</param>
        ''' <param name="dest">セットするオブジェクト</param>
        ''' <returns>設定されたオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As CommonCSVDataV42MG.Device.AdminSetting.Permanent.CWeeklyTimer _
                                         , ByRef dest As DeviceCSVDataV69MG.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                        As DeviceCSVDataV69MG.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created object is also written back to the caller's
            ' variable, so passing Nothing gives a usable object both as the return value and in
            ' the argument.
            If (dest Is Nothing) Then
                dest = New DeviceCSVDataV69MG.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty collection, and a non-empty one gets a
                ' new collection from ConvertList, so in both cases entries already held by dest
                ' are replaced, never merged.
                If (0 = source.WeeklyTimerSettingList.Count) Then
                    .WeeklyTimerSettingList = New DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing dest.LunchTime is passed so it is reused when present. The result
                ' is assigned back, which also covers the case where ConvertLunchTime had to
                ' create a new one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already exist. Only the
                ' fax-print and PC-print flags carry over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V69 collection with one entry per source entry, in the same order. The
        ''' weekday, enable flag and both time points are copied field by field, including the GMT
        ''' direction, with no time arithmetic.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CommonCSVDataV42MG.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


            Dim num As Integer = 0
            Dim returnCollection As New DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For num = 0 To sourceList.Count - 1
                ' The new item's OnTime and OffTime are written into without being created, so the
                ' V69 setting's constructor must supply them.
                Dim item As New DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With item
                    .IsEnable = sourceList(num).IsEnable
                    .Week = sourceList(num).Week
                    'On時間
                    With .OnTime
                        .Enable = sourceList(num).OnTime.Enable
                        .GmtDirection = sourceList(num).OnTime.GmtDirection
                        .Hour = sourceList(num).OnTime.Hour
                        .Minute = sourceList(num).OnTime.Minute
                    End With
                    'Off時間
                    With .OffTime
                        .Enable = sourceList(num).OffTime.Enable
                        .GmtDirection = sourceList(num).OffTime.GmtDirection
                        .Hour = sourceList(num).OffTime.Hour
                        .Minute = sourceList(num).OffTime.Minute
                    End With
                End With
                returnCollection.Add(item)
            Next
            Return returnCollection
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertItem: it creates dest when it is Nothing, then copies
        ''' the enable flag and the on and off times unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CommonCSVDataV42MG.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                        , ByRef dest As DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                       As DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the overtime enable flag, the password text and the password-enable flag as they
        ''' are, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As CommonCSVDataV42MG.Device.AdminSetting.Permanent.Parameter.COverTime _
                                        , ByRef dest As DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                       As DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DeviceCSVDataV69MG.Device.AdminSetting.Permanent.Parameter.COverTime()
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
