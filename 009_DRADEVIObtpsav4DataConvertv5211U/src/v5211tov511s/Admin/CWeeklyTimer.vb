' Copies weekly timer, lunch time and overtime settings from the v5211 permanent admin parameter
' objects into their v511s counterparts, field by field and without changing any value.
' ConvertList builds a new collection with one new item per source item, in the same order.
' ConvertLunchTime and ConvertOverTime fill a destination that the caller passes by reference,
' create it first when it is Nothing, and return that same object. The v511s objects must already
' hold OnTime and OffTime objects, because the code only writes into them.
Namespace v5211tov511s.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim result As New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destItem As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' With an empty source list, Count - 1 is -1, so the loop body never runs and an empty
            ' collection is returned; sourceList itself must not be Nothing.
            For i = 0 To sourceList.Count - 1
                ' A fresh item on each pass keeps every entry in result separate; reusing one
                ' object would leave all entries holding the last copied values.
                destItem = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' Hour, Minute and GmtDirection are copied as they are, with no time zone
                    ' shift in either direction.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                result.Add(destItem)
            Next i
            Return result
        End Function


        Public Shared Function ConvertLunchTime( _
            ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime _
        ) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Because dest is ByRef, the object created here also replaces the caller's Nothing
            ' variable, so the caller's variable and the return value are the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime( _
            ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime _
        ) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' Only these three fields are carried over, with the password copied as it is next to
            ' its enable flag.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
