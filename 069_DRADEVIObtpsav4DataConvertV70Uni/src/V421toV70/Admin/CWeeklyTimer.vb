' Converts a weekly timer admin setting from the V421 data model to the V70 model, copying field
' by field. ConvertItem is the entry point. It fills the V70 object, or creates one, and hands the
' schedule list, lunch time and overtime parts to ConvertList, ConvertLunchTime and
' ConvertOverTime. Every source sub-object is read without a null check, so callers must pass a
' fully populated V421 setting.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V421toV70.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest from source and also returns it. Because dest is ByRef, a Nothing passed in
        ''' is replaced by a new V70 object, and the caller's variable then refers to that object
        ''' too.
        ''' </summary>
        Public Shared Function ConvertItem(source As V421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V70.Device.AdminSetting.Permanent.CWeeklyTimer) As V70.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New V70.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                'Weekly Timer Setting List
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list yields a fresh, empty V70 collection, which replaces
                    ' whatever list dest already held.
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()    ' Keep the default
                Else
                    ' A non-empty list is rebuilt item by item in the same order, and the result
                    ' replaces dest's list rather than merging into it.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime of dest is passed as the target so it is updated in place.
                ' If it is Nothing, ConvertLunchTime creates one, and the returned object is
                ' stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is never created here, so dest must already hold a Permission object.
                ' Only the fax print and PC print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V70 collection holding one new V70 setting per source item. Each copies the
        ''' enable flag, the week value and both time points (enable, GMT direction, hour, minute).
        ''' A source with zero items returns an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New CWeeklyTimerSettingCollection()

            For i = 0 To sourceList.Count - 1
                ' sourceWeekly is the new V70 item being filled, not a V421 object. Its OnTime and
                ' OffTime are written through With blocks, so a new instance must already carry
                ' both.
                Dim sourceWeekly As New V70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                sourceWeekly.IsEnable = sourceList(i).IsEnable
                sourceWeekly.Week = sourceList(i).Week
                With sourceWeekly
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

                destList.Add(sourceWeekly)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Uses the same ByRef create-if-Nothing pattern as ConvertItem and copies the enable flag
        ''' and both time points field by field.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As V421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V70.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New V70.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag unchanged,
        ''' creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As V421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V70.Device.AdminSetting.Permanent.Parameter.COverTime) As V70.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New V70.Device.AdminSetting.Permanent.Parameter.COverTime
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
