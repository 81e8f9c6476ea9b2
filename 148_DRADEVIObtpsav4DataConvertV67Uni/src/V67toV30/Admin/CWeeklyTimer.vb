' Converts Ver6.7 weekly-timer administrator settings into Ver3.0 ones. ConvertItem is the entry
' point. It fills a Ver3.0 object supplied by the caller, or creates one, and rebuilds the weekly
' setting list through ConvertList. It fills the lunch-time and overtime parts through
' ConvertLunchTime and ConvertOverTime, passing in the destination's existing sub-objects so they
' are updated in place when present. Each helper creates its destination only when handed Nothing
' and returns it, and the caller assigns that result back.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common


Namespace V67toV30.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so an object created here also reaches the caller's variable, not
            ' just the return value.
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' With no source entries an empty collection is set instead of calling
                ' ConvertList. Either way, dest's previous list is replaced, not merged.
                If (source.WeeklyTimerSettingList.Count = 0) Then

                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

                Else

                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

                End If

                '-LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                '-OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '-Permission
                With .Permission
                    ' Permission is written into dest's existing Permission object, so that object
                    ' must be non-null. Only FaxPrint and PcPrint are carried across.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _Index As Integer = 0

            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            ' Entry i of the source becomes entry i of the result, so order and count are kept,
            ' and each destination entry is a new object.
            For _Index = 0 To sourceList.Count - 1
                Dim dest As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest
                    .IsEnable = sourceList(_Index).IsEnable
                    .Week = sourceList(_Index).Week
                    ' OnTime and OffTime are filled inside the new entry's own sub-objects, which
                    ' the CWeeklyTimerSetting constructor must have created.
                    With .OnTime
                        .Enable = sourceList(_Index).OnTime.Enable

                        .GmtDirection = sourceList(_Index).OnTime.GmtDirection

                        .Hour = sourceList(_Index).OnTime.Hour

                        .Minute = sourceList(_Index).OnTime.Minute

                    End With

                    With .OffTime
                        .Enable = sourceList(_Index).OffTime.Enable

                        .GmtDirection = sourceList(_Index).OffTime.GmtDirection

                        .Hour = sourceList(_Index).OffTime.Hour

                        .Minute = sourceList(_Index).OffTime.Minute

                    End With

                End With
                destList.Add(dest)
            Next
            Return (destList)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' When ConvertItem passes its existing LunchTime, that object is updated in place.
            ' Only a Nothing argument gets a new one.
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' The on and off times each copy Enable, GmtDirection, Hour and Minute as plain
                ' assignments.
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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' As with lunch time, an existing OverTime from ConvertItem is updated in place rather
            ' than replaced.
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()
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
