' Copies a V74 weekly timer admin setting into the V515s model. ConvertItem fills the destination,
' creating it when Nothing, and rebuilds the day list through ConvertList. It hands lunch time and
' overtime to ConvertLunchTime and ConvertOverTime together with the destination's current
' sub-objects, so existing ones are filled in place and missing ones are created. None of the
' methods checks source or its nested objects for Nothing, so all of them must be present.
Namespace V74toV515s.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is ByRef: when the caller passes Nothing, the caller's variable receives the new
    ''' object, which is also the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            .IsEnable = source.IsEnable

            ' Both branches replace any list dest already held. An empty source list gives a new
            ' empty collection, which is the same result ConvertList gives for zero items.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current dest.LunchTime is passed as the target, so an existing object is updated
            ' field by field and a missing one is created and assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' パラメータの変換
            .Permission.FaxPrint = source.Permission.FaxPrint
            ' As with FaxPrint above, Permission is written into rather than replaced, so dest
            ' must already hold a Permission object; only the two print flags are carried over.
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest

    End Function

    ''' <summary>
    '''	CWeeklyTimer.WeeklyTimerSettingListのコレクションを変換するメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' カウンタ
        Dim i As Integer = 0

        ' 返却コレクション
        Dim list As New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Builds one new V515s item for each source item in index order, so a list of 7 settings
        ' gives 7 items at the same positions. sourceList must not be Nothing, and an empty one
        ' returns an empty collection.
        For i = 0 To sourceList.Count - 1

            Dim WeeklyTimerSetting As New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            WeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
            WeeklyTimerSetting.Week = sourceList(i).Week

            With WeeklyTimerSetting

                ' The new item's OnTime and OffTime are filled in rather than replaced, copying
                ' the enable flag, GMT direction, hour and minute unchanged.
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

            ' コレクションに格納
            list.Add(WeeklyTimerSetting)

        Next

        Return list

    End Function

    ''' <summary>
    '''	昼休み時間設定を制御しているクラスを変換するメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' コピー先オブジェクトの生成（Nothingの場合のみ）
        If dest Is Nothing Then
            dest = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        ' コピー先オブジェクトのセット（入ってきたオブジェクトに含まれるValueオブジェクトを対象とする）
        With dest

            ' This is the same field-by-field copy of on and off times that ConvertList does for
            ' each day, plus the overall enable flag.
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
    ''' 残業紐付設定を制御するクラスを変換するメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime

        ' コピー先オブジェクトの生成（Nothingの場合のみ）
        If dest Is Nothing Then
            dest = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' コピー先オブジェクトのセット（入ってきたオブジェクトに含まれるValueオブジェクトを対象とする）
        With dest

            ' Only the enable flag, the password and the password switch are copied, all as they
            ' are.
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest

    End Function

End Class
End Namespace
