' Builds the V51 weekly power timer from a V71 one by copying values field by field, with no
' values changed on the way. ConvertItem is the entry point. It fills or creates the destination,
' then hands the per-day list to ConvertList and the lunch and overtime blocks to ConvertLunchTime
' and ConvertOverTime. Last, it copies the two print permissions. Each helper that takes a ByRef
' destination creates it only when it is Nothing, so an existing V51 object is updated in place
' rather than replaced.
Namespace V71toV51.Admin

    ''' <summary>
    ''' Converts the weekly power-on/off timer settings from the V71 model to V51. Every member is
    ''' copied field by field into the V51 types.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Only dest is checked for Nothing. The source and its nested LunchTime, OverTime,
        ''' Permission and list members are read directly, so they must be present. The weekly list
        ''' is always swapped for a new collection, so any entries dest already holds are dropped
        ''' rather than merged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                ''Update by 20150129 For Mantis 14340
                .IsEnable = source.IsEnable
                ''Update End
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty V71 list gives an empty V51 collection of the right type without
                    ' going through ConvertList.
                    .WeeklyTimerSettingList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing dest's current lunch-time and overtime objects lets the helpers fill
                ' them in place. A new object is made only when dest has none, and the result is
                ' assigned back to the same member.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ''Update Add 20160223 For Bug 13930
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written through dest's existing Permission object, so that object
                ' must already exist on dest; only FaxPrint and PcPrint are set.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh collection with one new V51 setting per V71 entry, in the same order, so
        ''' a seven-entry V71 list gives seven V51 entries at the same positions. Week and both time
        ''' blocks are copied unchanged, including GMT direction, hour and minute.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iPos As Integer = 0
            Dim result As New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim target As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For iPos = 0 To sourceList.Count - 1
                target = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With target

                    ''Update by 20150129 For Mantis 14340
                    .IsEnable = sourceList(iPos).IsEnable
                    ''Update End
                    .Week = sourceList(iPos).Week

                    With .OnTime
                        .Enable = sourceList(iPos).OnTime.Enable
                        .GmtDirection = sourceList(iPos).OnTime.GmtDirection
                        .Hour = sourceList(iPos).OnTime.Hour
                        .Minute = sourceList(iPos).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(iPos).OffTime.Enable
                        .GmtDirection = sourceList(iPos).OffTime.GmtDirection
                        .Hour = sourceList(iPos).OffTime.Hour
                        .Minute = sourceList(iPos).OffTime.Minute
                    End With
                End With
                result.Add(target)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Fills dest's OnTime and OffTime objects in place. Only dest itself is created here when
        ''' Nothing, so those nested objects must already be present on it.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                ''Update by 20150129 For Mantis 14340
                .IsEnable = source.IsEnable
                ''Update End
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

        ''Update Add 20160223 For Bug 13930
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The enable flag, password and password-enable flag are copied as they are; the
            ' password is neither checked nor transformed.
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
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
