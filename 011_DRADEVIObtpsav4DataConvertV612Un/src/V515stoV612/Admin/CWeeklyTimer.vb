' Converts a V515s weekly timer admin setting into the V612 shape, field by field. ConvertItem is
' the entry point. It creates or reuses the destination and copies the enable flag and the two
' print permissions itself. It hands the per-day schedule list to ConvertList, the lunch window to
' ConvertLunchTime and the overtime block to ConvertOverTime. Each of the two single-object
' helpers creates its destination when given Nothing, otherwise writes into the object passed in,
' and returns it.
Imports Dev = DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V515stoV612.Admin
    Public Class CWeeklyTimer


        '<summary>
        '変換処理
        '</summary>

        Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As Dev.AdminSetting.Permanent.CWeeklyTimer) As Dev.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a new object made here also reaches the caller's variable; when an
            ' existing object is passed, its fields are overwritten in place and anything not
            ' copied below keeps its old value.
            If dest Is Nothing Then dest = New Dev.AdminSetting.Permanent.CWeeklyTimer
            With dest

                .IsEnable = source.IsEnable

                ' Reading Count needs the source list to be non-Nothing; both branches replace the
                ' destination list outright, so entries already in dest are discarded.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Dev.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the existing .LunchTime lets the helper reuse it when present; the
                ' assignment stores the newly built object when it was Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest must already carry a Permission object.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With
            Return dest
        End Function


        Public Shared Function ConvertList(ByVal sourceList As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                   As Dev.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' A fresh collection is built on every call; a source with zero items yields an empty
            ' collection.
            Dim _destList As New Dev.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _dest As Dev.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                ' Each source entry gets its own new V612 setting whose OnTime and OffTime are
                ' filled from that entry, so the result keeps the source order.
                _dest = New Dev.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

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
                _destList.Add(_dest)
            Next
            Return _destList
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As Dev.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                                       As Dev.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New Dev.AdminSetting.Permanent.Parameter.CLunchTime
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


        Public Shared Function ConvertOverTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As Dev.AdminSetting.Permanent.Parameter.COverTime) _
                                                                        As Dev.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New Dev.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as stored in the source.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function


    End Class
End Namespace
