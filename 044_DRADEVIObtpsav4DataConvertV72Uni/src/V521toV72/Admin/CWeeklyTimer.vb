' Converts a V5.2 weekly timer setting block into its V7.2 counterpart field by field. ConvertItem
' is the entry point. It copies the top-level flags itself and hands the timer list, lunch break
' and overtime button to ConvertList, ConvertLunchTime and ConvertOverTime, which it calls by
' their fully qualified names. Each ByRef dest parameter is filled in place when the caller
' supplies an object and is replaced by a new one when it is Nothing, so the caller's variable and
' the return value end up pointing at the same result. Every method reads source without a Nothing
' check, so a Nothing source raises NullReferenceException.
Namespace V521toV72.Admin
''' <summary>
'''定期タイマーデータ項目　コンバータークラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' 定期タイマーデータをV7.2へ変換する
    ''' </summary>
    ''' <param name="source">変換元(V5.2)</param>
    ''' <param name="dest">変換先(V7.2)</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, creating it here also writes the new object back to the caller's
        ' variable. An existing object is reused, and only the fields set below are overwritten;
        ' any other members keep their values.
        If IsNothing(dest) = True Then
            dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            .IsEnable = source.IsEnable

            '定期タイマー設定
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list gets a fresh empty V7.2 collection, so dest never keeps
                ' settings from an earlier list. The source list itself must not be Nothing,
                ' because Count is read first.
                .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = DataConvertV72.UnityToUnity.V521toV72.Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            '昼休み
            .LunchTime = DataConvertV72.UnityToUnity.V521toV72.Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            '時間外ボタン
            .OverTime = DataConvertV72.UnityToUnity.V521toV72.Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced, only its two print flags are set, so dest.Permission
            ' must already be a non-Nothing object at this point.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest

    End Function
	
	''' <summary>
    ''' 定期タイマー設定リストをV7.2へ変換する
    ''' </summary>
    ''' <param name="sourceList">変換元(V5.2)</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        ' A new collection is built on every call, so the result never shares its collection
        ' object with the source. For example, three source settings give three V7.2 items in the
        ' same order.
        Dim destList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' For an empty sourceList the range 0 To -1 runs no iterations and an empty collection is
        ' returned. A Nothing sourceList throws on Count.
        For index = 0 To sourceList.Count - 1 Step 1

            ' Each iteration starts from a freshly constructed V7.2 setting, and the OnTime and
            ' OffTime writes below rely on that object already holding both sub-objects.
            Dim destItem As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            destItem.IsEnable = sourceList(index).IsEnable

            destItem.Week = sourceList.Item(index).Week

            destItem.OnTime.Enable = sourceList(index).OnTime.Enable
            destItem.OnTime.GmtDirection = sourceList(index).OnTime.GmtDirection
            destItem.OnTime.Hour = sourceList(index).OnTime.Hour
            destItem.OnTime.Minute = sourceList(index).OnTime.Minute

            destItem.OffTime.Enable = sourceList(index).OffTime.Enable
            destItem.OffTime.GmtDirection = sourceList(index).OffTime.GmtDirection
            destItem.OffTime.Hour = sourceList(index).OffTime.Hour
            destItem.OffTime.Minute = sourceList(index).OffTime.Minute

            destList.Add(destItem)

        Next

        Return destList

    End Function
	
	''' <summary>
    ''' 昼休みをV7.2へ変換する
    ''' </summary>
    ''' <param name="source">変換元(V5.2)</param>
    ''' <param name="dest">変換先(V7.2)</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                            ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' The same reuse-or-create rule as ConvertItem applies: an existing lunch time is updated
        ' in place, and a Nothing one is replaced by a new object that also reaches the caller.
        If IsNothing(dest) = True Then
            dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest

            .IsEnable = source.IsEnable

            '開始時間
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            '終了時間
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
    ''' 時間外ボタンをV7.2へ変換する
    ''' </summary>
    ''' <param name="source">変換元(V5.2)</param>
    ''' <param name="dest">変換先(V7.2)</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime,
                                           ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

        ' The same reuse-or-create rule applies here. Only the enable flag and the two password
        ' fields are set.
        If IsNothing(dest) = True Then
            dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest

            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied independently, so a password value is
            ' carried over even when IsPasswordEnable is False.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest

    End Function
End Class

End Namespace
