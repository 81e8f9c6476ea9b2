' Copies a V50 weekly timer admin setting into the V521 object model. ConvertItem is the entry
' point: it copies the enable flag and the print permissions itself, and passes the per-day
' schedule list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime. The
' item-level converters take an existing V521 object through ByRef dest, fill it in place, and
' create it only when the caller passes Nothing. ConvertList always builds a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V50toV521.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">V50 data object</param>
        ''' <param name="dest">V521 data object</param>
        ''' <remarks>Refer to 23-ADM-Feature-Spec-Timer-Action</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing yields a new V521 object, and because dest is ByRef the caller's
            ' variable then points to it as well as the return value. An existing dest keeps every
            ' member this method does not overwrite.
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The source list must not be Nothing, since Count is read unconditionally. An
                ' empty source gives a fresh empty V521 collection. ConvertList would give the
                ' same, because its loop runs from 0 to -1 and adds nothing. Either way the list
                ' already on dest is replaced, never merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime of dest is passed in as the target, so it is updated in
                ' place when present or created when Nothing; the returned object is then assigned
                ' back. OverTime follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced; only its two print flags are overwritten on the
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert WeeklyTimerSetting 
        ''' </summary>
        ''' <param name="sourceList">V50 collection object</param>
        ''' <remarks>Refer to 23-ADM-Feature-Spec-Timer-Action</remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim WeeklyTimerSetting As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim destList As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each source entry becomes one new V521 setting, added in the same order, so index i
            ' in the result matches index i in the source. For three entries the loop runs i = 0,
            ' 1, 2.
            For i = 0 To sourceList.Count - 1
                WeeklyTimerSetting = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With WeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled field by field on the objects the new setting
                    ' already holds. The enable flag, GMT direction, hour and minute are carried
                    ' over unchanged, with no range checking.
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
                destList.Add(WeeklyTimerSetting)
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Convert LunchTime
        ''' </summary>
        ''' <param name="source">V50 data object</param>
        ''' <param name="dest">V521 data object</param>
        ''' <remarks>Refer to 23-ADM-Feature-Spec-Timer-Action</remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same contract as ConvertItem: Nothing produces a new object; otherwise the given one
            ' is updated in place and returned.
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' convert OverTime
        ''' </summary>
        ''' <param name="source">V50 data object</param>
        ''' <param name="dest">V521 data object</param>
        ''' <remarks>Refer to 23-ADM-Feature-Spec-Timer-Action</remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Copies the overtime enable flag, its password and the password-enable flag as they
            ' are; no other members of an existing dest are touched.
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
