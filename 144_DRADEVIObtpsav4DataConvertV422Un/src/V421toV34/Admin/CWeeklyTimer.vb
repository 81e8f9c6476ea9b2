' Copies a weekly power timer configuration from the V421 data objects into the V34 data objects.
' ConvertItem fills the destination, or creates it when it is Nothing. It hands the per-day list
' to ConvertList, the lunch break to ConvertLunchTime and the over-time settings to
' ConvertOverTime, then copies the two permission flags itself. Each Convert method that takes a
' ByRef destination returns the same object it writes into, so a caller passing Nothing gets the
' new object both through the argument and the return value. Source sub-objects are read without
' Nothing checks, so a complete source object is required.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV34.Common
Namespace V421toV34.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert CWeeklyTimer object of DataObjectV421 to DataObjectV34
    ''' </summary>
    ''' <param name="source">[IN] Source object (21)</param>
    ''' <param name="dest">[OUT] Destination object (34)</param>
    ''' <returns>Destination object (34)</returns>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
        ' variable, not just the return value.
        If dest Is Nothing Then
            dest = New DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches assign a freshly created collection, and an empty source yields an
            ' empty one, so any entries already in dest's list are discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList() = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList() = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing LunchTime of dest is filled in place; if it is Nothing,
            ' ConvertLunchTime creates one and the result is assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' dest.Permission is written without a Nothing check, so the destination object must
            ' already provide it; only FaxPrint and PcPrint are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert WeeklyTimerSettingList of DataObjectV421 to DataObjectV34
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim timerCol As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Entries are converted by index, so the V34 collection keeps the source order (a count of
        ' 3 gives indices 0 to 2); a count of 0 skips the loop and returns an empty collection.
        For i = 0 To sourceList.Count - 1
            Dim timer As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting _
                = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With timer
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime of the new setting are written without being created here, so
                ' the V34 setting's constructor must supply them.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    ' Direction, hour and minute are copied verbatim, with no range check or time
                    ' zone adjustment.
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
            timerCol.Add(timer)
        Next
        Return timerCol
    End Function

    ''' <summary>
    ''' Convert LunchTime object of DataObjectV421 to DataObjectV34
    ''' </summary>
    ''' <param name="source">[in] : source</param>
    ''' <param name="dest">[out] : destination</param>
    ''' <returns>destination object</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                        ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                    As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Uses the same fill-in-place pattern as ConvertItem: an existing destination keeps its
        ' identity and only these fields are overwritten.
        If dest Is Nothing Then dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Convert COverTime object of DataObjectV421 to DataObjectV34
    ''' </summary>
    ''' <param name="source">[in] : source</param>
    ''' <param name="dest">[out] : destination</param>
    ''' <returns>destination object</returns>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Only the enable flag and the two password fields are set, so any other members of an
        ' existing dest keep their previous values.
        If dest Is Nothing Then dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With
        Return dest
    End Function


End Class
End Namespace
