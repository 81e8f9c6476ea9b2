' Copies a weekly power timer setting from the V5.1.2s data object model into the V5.3 model,
' field by field. ConvertItem is the entry point. It fills the caller's destination, creating one
' when it is Nothing, and rebuilds the per-day schedule list through ConvertList. It hands the
' lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, which follow the same
' fill-or-create pattern. Every member is Shared and works only on its arguments, so no state is
' kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Namespace V512stoV53.Admin
Public Class CWeeklyTimer
    '======================================================================
    '   本クラスの機能：ConvertItem
    '  引数  ：source      省電力設定　検索元クラス
    '  戻り値：Converterオブジェクト　dest
    '======================================================================
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so a new object created here also reaches the caller's variable, and the
        ' same object is returned. When dest already exists, its fields are overwritten in place,
        ' and any member not assigned below keeps its earlier value.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            ' source must not be Nothing, and neither may its WeeklyTimerSettingList, LunchTime,
            ' OverTime or Permission; none of them is checked before being read.
            .IsEnable = source.IsEnable

            'ListがCountで返却した場合新規作成
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' Either branch replaces dest's list with a new collection, so entries already in
                ' dest are dropped rather than merged. An empty source yields an empty list, which
                ' is the same result ConvertList would give for it.
                .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                'ListがCountを返却した場合引数元をListAccessClassへ変換
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The property is passed ByRef, so an existing LunchTime object on dest is filled in
            ' place and reused. Only when it is Nothing does ConvertLunchTime create one, and the
            ' assignment then stores it back on dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            ' The overtime block, which carries the password fields, gets the same fill-or-create
            ' handling.
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '=============================================================================
            'Permission
            '=============================================================================
            With .Permission
                ' The values are written into the Permission object dest already holds; no
                ' Permission object is created here, so dest must have one.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
            '========================================================================================
            ' PauseSetting はconvert対象から外した
            '========================================================================================
        End With

        Return dest

    End Function
    '======================================================================
    '   本クラスの機能：ConvertList
    '  引数  ：PermanentクラスListAccesクラス
    '    　　：
    '  戻り値：Converterオブジェクト　
    '======================================================================
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intIndex As Integer = 0
        ' Builds a fresh collection with one new setting per source entry, in the same order. For
        ' example, a source of 7 day entries gives 7 entries whose Week, IsEnable and on/off times
        ' match index for index.
        Dim resourceList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' For an empty source the loop runs 0 To -1, so it never executes and an empty collection
        ' is returned.
        For intIndex = 0 To sourceList.Count - 1
            ' Because each entry gets a new item, the result shares no setting objects with the
            ' source. The OnTime and OffTime objects written below are the ones the new item
            ' already holds.
            Dim destItem As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList.Item(intIndex).IsEnable
                .Week = sourceList.Item(intIndex).Week
                ' onTIme
                With .OnTime
                    ' Each time point is copied as four parts (enable flag, GMT direction, hour
                    ' and minute), with no range check or conversion of the values.
                    .Enable = sourceList.Item(intIndex).OnTime.Enable
                    .GmtDirection = sourceList.Item(intIndex).OnTime.GmtDirection
                    .Hour = sourceList.Item(intIndex).OnTime.Hour
                    .Minute = sourceList.Item(intIndex).OnTime.Minute
                End With
                ' OffTIme
                With .OffTime
                    .Enable = sourceList.Item(intIndex).OffTime.Enable
                    .GmtDirection = sourceList.Item(intIndex).OffTime.GmtDirection
                    .Hour = sourceList.Item(intIndex).OffTime.Hour
                    .Minute = sourceList.Item(intIndex).OffTime.Minute
                End With
            End With
            resourceList.Add(destItem)
        Next intIndex
        Return resourceList

    End Function

    '======================================================================
    '   本クラスの機能：ConvertLunchTime
    '  引数  ：LunchTimeクラス
    '    　　：
    '  戻り値：Converterオブジェクト　
    '======================================================================
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same ByRef fill-or-create rule as ConvertItem: an existing LunchTime is overwritten in
        ' place, otherwise a new one is created and returned.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' onTIme
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            ' OffTIme
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With

        End With
        Return dest
    End Function
    '======================================================================
    '   本クラスの機能：ConvertOverTime
    '  引数  ：OverTimeクラス
    '    　　：
    '  戻り値：Converterオブジェクト　
    '======================================================================
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Copies the overtime enable flag and its password settings; the Password value is
        ' assigned as it is, with no transformation.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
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
