' Converts V34 power-schedule settings into V5211 ones. ConvertList builds a new weekly-timer
' collection, while ConvertLunchTime and ConvertOverTime fill a given or newly created object.
' Each on time and off time is copied as its enable flag, GMT direction, hour and minute.
Namespace V34tov5211.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer

            Dim dest As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' One new setting is made per source entry, in the same order, so an empty source
            ' collection yields an empty collection that is not Nothing. A Nothing source, or a
            ' Nothing OnTime or OffTime, would raise a NullReferenceException.
            For i = 0 To source.Count - 1
                ' The item is created inside the loop, so every entry added to dest is a separate
                ' object.
                Dim item = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With
                End With
                dest.Add(item)
            Next
            Return dest

        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' As in the other converters, a Nothing dest is replaced by a new object that the
            ' caller's ByRef variable also receives, while an existing dest is updated in place.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            ' For overtime, only the enable flag and the two password settings are copied.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
