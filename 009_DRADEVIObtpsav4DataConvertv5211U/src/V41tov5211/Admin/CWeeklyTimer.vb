Namespace V41tov5211.Admin

    ''' <summary>
    ''' 週間タイマー設定コレクション
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間タイマー設定コレクションを5.2へ変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Loop index; source entry i becomes result entry i, because items are appended in
            ' source order.
            Dim i As Integer = 0
            Dim retList As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' With an empty source the loop runs zero times and an empty collection is returned.
            For i = 0 To sourceList.Count - 1
                ' A new setting is created on each pass; reusing one instance would add the same
                ' reference to the list repeatedly.
                item = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' Fields are written into the OnTime object that the new setting already
                    ' exposes, so that object must exist once the setting is constructed.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    ' OffTime is filled the same way as OnTime: the enable flag, GMT direction,
                    ' hour and minute are copied unchanged.
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                retList.Add(item)
            Next

            Return retList
        End Function

        ''' <summary>
        ''' 特定日タイマー設定情報(昼休み設定)を5.2へ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' dest is ByRef, so when it is Nothing the new object is also written back to the
            ' caller's variable, not only returned.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Existing values in a supplied dest are overwritten field by field, while fields not
            ' listed here keep whatever dest already held.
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

            ' Returns the same reference as dest, so the caller can use either the return value or
            ' its own variable.
            Return dest
        End Function

        ''' <summary>
        ''' 残業モード設定情報を5.2へ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same allocate-if-Nothing pattern as ConvertLunchTime; the new object reaches the
            ' caller through the ByRef dest.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied verbatim, with no conversion, alongside the flag that
                ' says whether it is in use.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
