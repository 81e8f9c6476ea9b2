' Converts the V53 weekly timer setting to V30 field by field. ConvertItem fills a destination,
' created when Nothing. It calls ConvertList for the per-day settings, and ConvertLunchTime and
' ConvertOverTime for the sub-settings, each of which also fills an existing object or creates
' one. Hours, minutes and passwords are copied unchanged, with no range checks.
Imports System

Namespace V53toV30.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Either branch replaces the dest list outright, so settings already in a reused dest
            ' are dropped. ConvertList would also return an empty collection for an empty source.
            If source.WeeklyTimerSettingList.Count = 0 Then
                '空の場合は空のコレクションを生成
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                '値が存在する場合はコレクション生成
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime is passed in, so it is filled in place when present and
            ' created when Nothing. The result is assigned back to the property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only FaxPrint and PcPrint are copied. This relies on dest.Permission already
            ' existing, since no object is created for it.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iCounter As Integer = 0
        Dim _Return As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' Each source entry yields one new item in the same order; for example, seven day entries
        ' give seven items. Only IsEnable, Week and the four time fields of OnTime and OffTime are
        ' carried over.
        For iCounter = 0 To sourceList.Count - 1 Step 1
            Dim _item As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            _item.IsEnable = sourceList(iCounter).IsEnable
            _item.Week = sourceList(iCounter).Week

            ' OnTime and OffTime are not created here, so the new CWeeklyTimerSetting must already
            ' supply them.
            With _item
                With .OnTime
                    .Enable = sourceList(iCounter).OnTime.Enable
                    .GmtDirection = sourceList(iCounter).OnTime.GmtDirection
                    .Hour = sourceList(iCounter).OnTime.Hour
                    .Minute = sourceList(iCounter).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(iCounter).OffTime.Enable
                    .GmtDirection = sourceList(iCounter).OffTime.GmtDirection
                    .Hour = sourceList(iCounter).OffTime.Hour
                    .Minute = sourceList(iCounter).OffTime.Minute
                End With

            End With

            _Return.Add(_item)

        Next

        Return _Return
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' Password is copied as-is, together with both enable flags.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()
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
