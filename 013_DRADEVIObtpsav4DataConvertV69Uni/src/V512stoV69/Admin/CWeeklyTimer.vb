' Converts the weekly power on/off timer admin setting from the V512s data model to the V69 model.
' ConvertItem fills the destination object. It hands the per-day entries to ConvertList and the
' lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Those two helpers follow the
' same pattern of filling the given object, or creating one when Nothing is passed. Values are
' copied field by field into V69 objects, so the V69 side never takes over a V512s container
' object.
Namespace V512stoV69.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the new object is also written back into the
        ''' caller's variable, and the caller's variable and the return value refer to one object.
        ''' An existing dest is updated in place, and any fields this method does not assign keep
        ''' their values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches produce a fresh collection, since ConvertList on an empty source
                ' also returns an empty one. Either way dest's previous list is replaced, not
                ' merged with the new entries.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is handed in ByRef and the result assigned back. An
                ' existing lunch object is therefore filled in place, and a new one is created
                ' only when the property was Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is edited on dest's existing object rather than replaced, and only
                ' its two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

#Region "WeeklyTimerSettingList"
        ''' <summary>
        ''' Creates one V69 setting per source entry in the same order, so index i in the result
        ''' matches index i in the source. A Count of 0 skips the loop and returns an empty
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim list As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim timerSetting As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With timerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' On and off times copy the same four fields each. GmtDirection is carried
                    ' over next to Hour and Minute unchanged, with no time shift applied.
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

                list.Add(timerSetting)
            Next
            Return list
        End Function
#End Region

#Region "LunchTime"
        ''' <summary>
        ''' Same fill-or-create rule as ConvertItem: a Nothing dest is replaced by a new object that
        ''' the caller also receives through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
#End Region

#Region "OverTime"
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as held in the source, together with the flag
                ' that switches it on.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
