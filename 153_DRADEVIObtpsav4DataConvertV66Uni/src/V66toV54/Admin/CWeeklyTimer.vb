' Maps a V66 weekly timer setting onto its V54 counterpart by copying values field by field,
' without translating any of them. ConvertItem is the entry point. It fills a given or newly
' created V54 object and hands the per-day entries to ConvertList. It hands the lunch and overtime
' parts to ConvertLunchTime and ConvertOverTime, then copies the two print permissions. Nested
' objects on an existing target are updated in place, while the day list is always rebuilt as a
' new collection.
Imports System
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V66toV54.Admin

    ''' <summary>
    ''' Implements to convert V66 object to V54 object.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">Source V66 object.</param>
        ''' <param name="dest">Target V54 object, existing object is updated during convertion. If it is null, new instance is created before convertion.</param>
        ''' <returns>Target V54 object.</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Passing Nothing yields a fresh target, while a non-null target is updated in place.
            ' Because dest is ByRef, the caller's variable ends up holding whichever object is
            ' returned.
            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest

                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so settings already in the target's list
                ' are discarded rather than merged; the empty case only skips the loop. Count is
                ' read directly, so the source list must not be Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The target's current LunchTime is passed ByRef, so an existing object is
                ' refilled in place and a missing one is created by the helper and stored back
                ' here.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission itself is not replaced; only its two flags are written on the object
                ' the target already holds.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V54 collection with one new entry per source entry, in the same order, so
        ''' entry i of the result comes from entry i of the source. Week, the enable flag and both
        ''' time points are copied unchanged onto the OnTime and OffTime objects each new entry
        ''' already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim oDestList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim oDest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                oDest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With oDest

                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With

                End With

                Call oDestList.Add(oDest)

            Next

            Return oDestList

        End Function

        ''' <summary>
        ''' Follows the same in-place-or-create rule as ConvertItem, copying the enable flag and
        ''' both time points onto the target's existing OnTime and OffTime objects.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the overtime flag, password and password flag onto a given or newly created V54
        ''' object; the password string passes through unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime

            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime()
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
