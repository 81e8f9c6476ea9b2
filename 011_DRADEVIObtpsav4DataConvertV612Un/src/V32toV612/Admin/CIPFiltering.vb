' Converts V32 administrator settings for IP filtering and the weekly timer into their V612
' counterparts. Each ConvertItem fills a destination object, creating it when the caller passes
' Nothing, and hands nested lists and sub-objects to helper methods in the same class.
' CIPFiltering copies admission and rejection rules with their address ranges. CWeeklyTimer copies
' per-day on/off schedules, lunch-time and overtime settings, and print permissions. The two
' classes share no state and can be used in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports V32Setting = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting

Namespace V32toV612.Admin

    ''' <summary>
    ''' Convert Class IPFiltering
    ''' </summary>
    Public Class CIPFiltering

#Region "Public Method"

        ''' <summary>
        ''' Convert Item IPFiltering
        ''' </summary>
        ''' <param name="source">Source : CIPFiltering</param>
        ''' <param name="dest">Dest : Device.AdminSetting.CIPFiltering</param>
        ''' <returns>Device.AdminSetting.CIPFiltering</returns>
        Public Shared Function ConvertItem(ByVal source As V32Setting.Network.CIPFiltering, _
                                           ByRef dest As Network.CIPFiltering) As Network.CIPFiltering
            ' The same counter drives both loops below.
            Dim index As Integer = 0

            ' A new filter is allocated when none is supplied, and the ByRef parameter hands it
            ' back to the caller.
            If dest Is Nothing Then
                dest = New Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to dest's existing list rather than replacing it. A
                    ' reused dest that already holds 2 admission ranges ends with 5 after a source
                    ' with 3. An empty source list adds nothing, because the loop runs from 0 to
                    ' -1.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges follow the same append rule, in source order.
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert Item FilteringAddressRange
        ''' </summary>
        ''' <param name="source">Source : Parameter.CFilteringAddressRange</param>
        ''' <returns>Device.AdminSetting.Parameter.CFilteringAddressRange</returns>
        Public Shared Function ConvertList(ByVal source As V32Setting.Network.Parameter.CFilteringAddressRange) As Network.Parameter.CFilteringAddressRange
            ' Each call yields a distinct object, so converted ranges never share instances.
            Dim dest As New Network.Parameter.CFilteringAddressRange

            With dest
                ' Index keeps the source value instead of being derived from the entry's new
                ' position in the destination list.
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Convert Class WeeklyTimer
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Public Method"

        ''' <summary>
        ''' Convert Item WeeklyTimer
        ''' </summary>
        ''' <param name="source">Source : Permanent.CWeeklyTimer</param>
        ''' <param name="dest">Dest : Device.AdminSetting.Permanent.CWeeklyTimer</param>
        ''' <returns>Device.AdminSetting.Permanent.CWeeklyTimer</returns>
        Public Shared Function ConvertItem(ByVal source As V32Setting.Permanent.CWeeklyTimer, _
                                           ByRef dest As Permanent.CWeeklyTimer) As Permanent.CWeeklyTimer
            ' As in the IP filter conversion, a missing destination is created here and returned
            ' to the caller through ByRef.
            If dest Is Nothing Then
                dest = New Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Unlike the IP filter lists, the setting list is replaced outright. With no
                ' source settings a new empty collection is assigned, so any settings a reused
                ' dest held are discarded.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime and OverTime of dest are passed ByRef, so they are filled
                ' in place or created when Nothing, and the result is stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the existing sub-object, so dest.Permission must not
                ' be Nothing.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert Item WeeklyTimerSettingList
        ''' </summary>
        ''' <param name="source">Source : Permanent.Parameter.CWeeklyTimerSettingCollection</param>
        ''' <returns>Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection</returns>
        Public Shared Function ConvertList(ByVal source As V32Setting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' A new collection is built on every call, with one entry per source item in source
            ' order.
            Dim dest As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimerSetting As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim index As Integer = 0

            For index = 0 To source.Count - 1
                ' Each entry gets its own new setting object, so entries share no instances.
                WeeklyTimerSetting = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With WeeklyTimerSetting
                    .IsEnable = source.Item(index).IsEnable
                    .Week = source.Item(index).Week
                    ' OnTime and OffTime copy Enable, GmtDirection, Hour and Minute one-for-one,
                    ' with no range checks on hour or minute.
                    With .OnTime
                        .Enable = source.Item(index).OnTime.Enable
                        .GmtDirection = source.Item(index).OnTime.GmtDirection
                        .Hour = source.Item(index).OnTime.Hour
                        .Minute = source.Item(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(index).OffTime.Enable
                        .GmtDirection = source.Item(index).OffTime.GmtDirection
                        .Hour = source.Item(index).OffTime.Hour
                        .Minute = source.Item(index).OffTime.Minute
                    End With
                End With
                dest.Add(WeeklyTimerSetting)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Convert Item LunchTime
        ''' </summary>
        ''' <param name="source">Source : Permanent.Parameter.CLunchTime</param>
        ''' <param name="dest">Dest : Device.AdminSetting.Permanent.Parameter.CLunchTime</param>
        ''' <returns>Device.AdminSetting.Permanent.Parameter.CLunchTime</returns>
        Public Shared Function ConvertLunchTime(ByVal source As V32Setting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As Permanent.Parameter.CLunchTime) As Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New Permanent.Parameter.CLunchTime()
            End If

            ' The lunch window uses the same four time fields as the weekly entries, copied
            ' without validation.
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
        ''' Convert Item OverTime
        ''' </summary>
        ''' <param name="source">Source : Permanent.Parameter.COverTime</param>
        ''' <param name="dest">Dest : Device.AdminSetting.Permanent.Parameter.COverTime</param>
        ''' <returns>Device.AdminSetting.Permanent.Parameter.COverTime</returns>
        Public Shared Function ConvertOverTime(ByVal source As V32Setting.Permanent.Parameter.COverTime, _
                                               ByRef dest As Permanent.Parameter.COverTime) As Permanent.Parameter.COverTime
            ' Only the enable state and the password fields are mapped, and the password value is
            ' copied unchanged.
            If dest Is Nothing Then
                dest = New Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
