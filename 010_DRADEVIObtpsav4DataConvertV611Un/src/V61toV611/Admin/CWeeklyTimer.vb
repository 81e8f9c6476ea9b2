' Converts a weekly timer admin setting from the V61 data objects into the V611 ones. ConvertItem
' is the entry point. It copies the top-level flag and the permission values itself, and hands the
' setting list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime.
' ConvertItem, ConvertLunchTime and ConvertOverTime follow one pattern: a ByRef destination is
' created when Nothing, filled field by field and also returned, so a caller can use either the
' argument or the result.
Namespace V61toV611.Admin
Public Class CWeeklyTimer

    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, an instance created here also lands in the caller's variable;
        ' when the caller supplies one, its fields are overwritten instead.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches give dest a fresh collection, so any settings dest already held are
            ' dropped; an empty source skips ConvertList and yields an empty V611 collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The sub-objects dest already holds are passed in, so they are filled in place when
            ' present and created when Nothing; the returned object is then stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced; the two print flags are written onto the object dest
            ' already has.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim count As Integer = 0 'データ数
        Dim col As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim data As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' Items are read by index from 0 to Count - 1 and added in the same order, so position i
        ' in the result matches position i in the source; a new setting object is made for each
        ' item, and a count of 0 runs no iterations.
        For count = 0 To sourceList.Count - 1
            '各アイテムの取得(取得した順にタイマー設定を生成し、コレクションに格納する)
            data = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With data
                .IsEnable = sourceList.Item(count).IsEnable
                .Week = sourceList.Item(count).Week
                ' On and off times are each copied as four fields (enable, GMT direction, hour,
                ' minute) onto the time objects the new setting already holds.
                With .OnTime
                    .Enable = sourceList.Item(count).OnTime.Enable
                    .GmtDirection = sourceList.Item(count).OnTime.GmtDirection
                    .Hour = sourceList.Item(count).OnTime.Hour
                    .Minute = sourceList.Item(count).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(count).OffTime.Enable
                    .GmtDirection = sourceList.Item(count).OffTime.GmtDirection
                    .Hour = sourceList.Item(count).OffTime.Hour
                    .Minute = sourceList.Item(count).OffTime.Minute
                End With
            End With
            col.Add(data)
        Next
        Return col
    End Function

    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The overtime password and its enable flag are copied together, unchanged.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
