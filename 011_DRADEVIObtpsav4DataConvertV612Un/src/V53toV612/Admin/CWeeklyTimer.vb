' Converts a V53 weekly-timer admin setting into its V612 counterpart by copying values field by
' field. ConvertItem fills the caller's destination, or creates one, and rebuilds the per-day
' timer collection through ConvertList. It hands lunch time and overtime to ConvertLunchTime and
' ConvertOverTime, passing the destination's current sub-objects so that existing ones are reused
' and missing ones are created. Permission flags are written into the destination's existing
' Permission object. Every method is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV612


Namespace V53toV612.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so a destination created here is written back to the caller as well as
        ''' returned. Fields of an existing dest that are not assigned below keep their values.
        ''' source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission are read
        ''' without Nothing checks, so they must all be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer


            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches store a new collection, so any previous list on dest is always
                ' replaced. An empty source gives an empty collection, which ConvertList would
                ' also return for a count of 0.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing .LunchTime as the ByRef argument lets ConvertLunchTime reuse the
                ' existing object. If it is Nothing, ConvertLunchTime creates one, and the
                ' assignment stores the returned object back on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission must already be non-Nothing
                ' before only its two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns a new collection with one new V612 setting per source entry, in source order.
        ''' For example, three source entries give three entries at the same indexes. OnTime and
        ''' OffTime are filled into the sub-objects of each newly constructed setting, so those must
        ''' exist after construction. A Nothing sourceList fails on .Count.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim CopyIndex As Integer = 0
            Dim destList As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim dest As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For CopyIndex = 0 To sourceList.Count - 1
                dest = New bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(CopyIndex).IsEnable
                    .Week = sourceList(CopyIndex).Week
                    With .OnTime
                        .Enable = sourceList(CopyIndex).OnTime.Enable
                        .GmtDirection = sourceList(CopyIndex).OnTime.GmtDirection
                        .Hour = sourceList(CopyIndex).OnTime.Hour
                        .Minute = sourceList(CopyIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(CopyIndex).OffTime.Enable
                        .GmtDirection = sourceList(CopyIndex).OffTime.GmtDirection
                        .Hour = sourceList(CopyIndex).OffTime.Hour
                        .Minute = sourceList(CopyIndex).OffTime.Minute
                    End With
                End With

                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same pattern as ConvertItem: a Nothing dest is replaced by a new object and handed
            ' back through the ByRef parameter. Both OnTime and OffTime are copied from source,
            ' which must have them set.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, password and password flag unchanged. A Nothing dest is created
        ''' and written back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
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
