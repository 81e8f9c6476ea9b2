' Converts the V401 weekly timer admin setting into its V613 counterpart by copying fields one
' level at a time. ConvertItem is the entry point: it fills the top-level object and hands the
' schedule list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime.
' Each converter that takes a ByRef dest creates the target when it is Nothing and otherwise
' writes into the existing object, returning that same instance. Callers may therefore pass an
' object to update, or pass Nothing and use the result.
Namespace V401toV613.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission must not be
        ''' Nothing, since their members are read without checks. dest.Permission is not created
        ''' here either, so it must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest

                .IsEnable = source.IsEnable

                ' Both branches replace whatever list dest held, so converting twice into the same
                ' dest does not duplicate entries. An empty source yields an empty V613
                ' collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime of dest is passed as the target, so an existing object is
                ' updated in place and a missing one is created and assigned back; OverTime is
                ' handled the same way on the next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V613 collection with one new item per source entry, kept in the same order;
        ''' for example, three source entries give three items at indexes 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iLoop As Integer = 0
            Dim destList As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For iLoop = 0 To sourceList.Count - 1
                Dim Item As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                Item.IsEnable = sourceList(iLoop).IsEnable
                Item.Week = sourceList(iLoop).Week

                With Item
                    With .OnTime
                        ' VB member names are case-insensitive, so enable and Enable name the same
                        ' property on each side. OnTime and OffTime are not created here, so they
                        ' must already be set on the new item.
                        .enable = sourceList(iLoop).OnTime.Enable
                        .gmtdirection = sourceList(iLoop).OnTime.gmtdirection
                        .hour = sourceList(iLoop).OnTime.hour
                        .minute = sourceList(iLoop).OnTime.minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iLoop).OffTime.enable
                        .gmtdirection = sourceList(iLoop).OffTime.gmtdirection
                        .hour = sourceList(iLoop).OffTime.hour
                        .minute = sourceList(iLoop).OffTime.minute
                    End With
                End With
                destList.Add(Item)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                With .OnTime
                    .enable = source.OnTime.enable
                    .gmtdirection = source.OnTime.gmtdirection
                    .hour = source.OnTime.hour
                    .minute = source.OnTime.minute
                End With
                With .OffTime
                    .Enable = source.OffTime.enable
                    .gmtdirection = source.OffTime.gmtdirection
                    .hour = source.OffTime.hour
                    .minute = source.OffTime.minute
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the overtime password and its enable flag along with the setting's own flag,
        ''' creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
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
