' Copies a V55 weekly timer configuration into the V32 object model field by field, without
' translating or range-checking any value. ConvertItem is the entry point: it fills or creates the
' V32 timer and rebuilds its schedule through ConvertList. It hands the lunch time and overtime
' blocks to ConvertLunchTime and ConvertOverTime along with the destination's current objects, so
' those objects are filled in place. No method checks the source for null, so the source and every
' nested part it reads must exist.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V55toV32.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns the same instance it writes into, so the ByRef argument and the return value
        ''' always agree. Members of dest that are not assigned here keep their earlier values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer _
                                    ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            'Initialize target object if not initialized
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also receives this new instance.
                ' Its Permission is entered with With further down and is never created here, so
                ' it must be non-null.
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches store a new collection, so entries already on dest are dropped
                ' rather than merged. For example, three old entries and two source entries leave
                ' exactly two.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' ConvertLunchTime fills the existing LunchTime in place, or creates one and
                ' stores it back when it is Nothing. OverTime below follows the same pattern.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns a new V32 collection with one setting per source entry, kept in source order. An
        ''' empty source gives an empty list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim Index As Integer = 0
            Dim limitList As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim limit As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For Index = 0 To sourceList.Count - 1
                ' A new setting is built for each entry so that list items stay independent. Its
                ' OnTime and OffTime are entered with With, so they must be non-null on a newly
                ' built setting.
                limit = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With limit
                    .IsEnable = sourceList(Index).IsEnable
                    .Week = sourceList(Index).Week
                    With .OnTime
                        .Enable = sourceList(Index).OnTime.Enable
                        .GmtDirection = sourceList(Index).OnTime.GmtDirection
                        .Hour = sourceList(Index).OnTime.Hour
                        .Minute = sourceList(Index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(Index).OffTime.Enable
                        .GmtDirection = sourceList(Index).OffTime.GmtDirection
                        .Hour = sourceList(Index).OffTime.Hour
                        .Minute = sourceList(Index).OffTime.Minute
                    End With
                End With

                'Add to the collction
                limitList.Add(limit)
            Next
            Return limitList
        End Function

        ''' <summary>
        ''' Copies the enable flag and the Enable, GmtDirection, Hour and Minute of both the on and
        ''' off times into dest unchanged, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                    ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'Initialize target object if not initialized
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag as they are.
        ''' The password is not transformed here.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime _
                        ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            'Initialize target object if not initialized
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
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
