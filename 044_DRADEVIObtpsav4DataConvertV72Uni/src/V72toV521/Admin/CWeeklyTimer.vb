' Converts a V72 weekly-timer admin setting into its V521 counterpart by copying field values.
' ConvertItem is the entry point. It fills the destination, hands the per-day schedule list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, then
' copies the print permissions itself. ConvertLunchTime and ConvertOverTime fill a supplied
' destination or create one and return it, while ConvertList always builds a fresh collection.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV521.Admin
    ''' <summary>
    ''' ウイークリータイマークラス
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 項目単位の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
                    ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable. An existing object is updated in place, and any member not
            ' touched below keeps its current value.
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest

                .IsEnable = source.IsEnable

                ' source and its WeeklyTimerSettingList must be non-null because Count is read
                ' directly. Both branches assign a new collection, so schedule entries already in
                ' dest are discarded rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed as the target so an existing
                ' object is filled in place. The returned reference is assigned back so that a
                ' newly created one is kept when it was Nothing. OverTime on the next line works
                ' the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.Overtime, .OverTime)
                ' Permission is not created here, so dest.Permission must already be non-null, and
                ' source.Permission must be non-null too.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With
            Return dest
        End Function

        ''' <summary>
        ''' コレクションを変換
        ''' </summary>
        ''' <param name="sourceList">元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks>無い場合は、新規作成して返す</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim index As Integer = 0

            ' Assigning to the function name sets the return value, and the loop appends to it.
            ' With an empty source the loop runs from 0 to -1, zero times, and an empty collection
            ' is returned.
            ConvertList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            '項目を作成して追加
            For index = 0 To (sourceList.Count - 1)
                ' One new V521 setting is made per source entry and added in source order, so
                ' index i of the result corresponds to index i of the source.
                Dim item As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    ' [ON]時間
                    With .OnTime
                        ' OnTime and OffTime are written into objects the new item already holds.
                        ' The V521 setting must therefore create them when constructed, or these
                        ' assignments throw.
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    ' [OFF]時間
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                ConvertList.Add(item)
            Next

        End Function

        ''' <summary>
        ''' ランチタイム
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                    , ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This follows the same reuse-or-create rule as ConvertItem. A supplied object is
            ' overwritten field by field, and Nothing is replaced by a new instance that also
            ' flows back through the ByRef parameter.
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With dest
                .IsEnable = source.IsEnable
                ' [ON]時間
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                ' [OFF]時間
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
        ''' 残業時間
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime _
                    , ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The enable flag and both password fields are copied one-to-one with no
            ' transformation. A supplied dest keeps any other members it has.
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest

                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest
        End Function

    End Class

End Namespace
