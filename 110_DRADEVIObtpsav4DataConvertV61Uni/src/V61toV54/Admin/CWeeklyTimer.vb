' Copies a V61 weekly-timer admin setting into the V54 object model, field by field. ConvertItem
' is the entry point: it fills the V54 object, or creates one, and then hands the schedule list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, writing
' their results back onto the same destination. The helpers that take a ByRef destination reuse
' the caller's object when one is given and create one otherwise, so existing V54 objects are
' overwritten in place rather than replaced.
Namespace V61toV54.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns the same instance that dest ends up holding. Because dest is ByRef, a caller
        ''' that passes Nothing also has its own variable set to the new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

            'Objectの生成
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                '' 画面無効フラグ
                .IsEnable = source.IsEnable
                '' WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in so it is reused and updated
                ' when present. The returned object is assigned back, which covers the case where
                ' it was Nothing and had to be created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so the destination must already hold a
                ' Permission object.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V54 collection in source order, so entry i of the result comes from entry i
        ''' of sourceList. A list with zero entries gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            'Listの生成
            Dim destList As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _Item As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                _Item = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _Item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled here, not created, so each newly constructed
                    ' V54 setting must already own these two objects.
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
                destList.Add(_Item)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'Objectの生成
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the password as stored, along with its two enable flags. None of the three values
        ''' is converted.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime

            'Objectの生成
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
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
