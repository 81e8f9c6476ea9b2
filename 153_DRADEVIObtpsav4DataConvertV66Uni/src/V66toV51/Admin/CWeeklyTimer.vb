' Copies a V66 weekly timer setting into its V51 counterpart, field by field. ConvertItem is the
' entry point. It converts the on/off schedule list through ConvertList, and it hands the
' lunch-time and overtime sub-objects to ConvertLunchTime and ConvertOverTime. Each of these fills
' an existing target or creates one when the target is Nothing. Every value is copied unchanged.
Namespace V66toV51.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest from source and returns it. Because dest is ByRef, a Nothing passed in is
        ''' replaced by a new object, and the caller's variable also receives that object. source
        ''' and its weekly list are read without checks, so neither may be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer _
         , ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) _
         As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch gives dest a new collection, so any settings dest held before are
                ' discarded rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's current sub-objects lets the helpers update them in place; they
                ' are created only when dest had none.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is never created here, so dest must already hold one before the two
                ' flags are copied into it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V51 collection with one setting per source entry in the same order, so
        ''' entry ii in the result comes from entry ii in the source; an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
         As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ii As Integer = 0

            destList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For ii = 0 To sourceList.Count - 1
                ' The new setting's OnTime and OffTime objects are written without being created,
                ' so the code relies on the constructor supplying them.
                Dim setting As New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With setting
                    .IsEnable = sourceList(ii).IsEnable
                    .Week = sourceList(ii).Week

                    With .OnTime
                        .Enable = sourceList(ii).OnTime.Enable
                        .GmtDirection = sourceList(ii).OnTime.GmtDirection
                        .Hour = sourceList(ii).OnTime.Hour
                        .Minute = sourceList(ii).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(ii).OffTime.Enable
                        .GmtDirection = sourceList(ii).OffTime.GmtDirection
                        .Hour = sourceList(ii).OffTime.Hour
                        .Minute = sourceList(ii).OffTime.Minute
                    End With
                End With

                destList.Add(setting)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem and copies the enable flag and both
        ''' times, with hour, minute and GMT direction unchanged; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime _
         , ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
         As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Uses the same fill-or-create pattern; the overtime password is copied as is, together
        ''' with its enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime _
         , ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) _
         As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime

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
