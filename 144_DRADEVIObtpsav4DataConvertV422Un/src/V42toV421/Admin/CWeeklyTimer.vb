' Converts the weekly timer settings from the V42 model to V421. ConvertItem sets the top-level
' flag and the permissions in place and replaces the per-day setting collection with one built by
' ConvertList. It passes the lunch-time and overtime sub-objects to ConvertLunchTime and
' ConvertOverTime, and each of those creates its target when the destination holds Nothing. Every
' member is copied value for value, and nothing is translated on the way.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V42toV421.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        '''  Converts DataObjectV42 object to DataObjectV421 
        ''' </summary>
        ''' <param name="source">Object to convert (DataObjectV42)</param>
        ''' <param name="dest">Object to convert (DataObjectV421)</param>
        ''' <returns>DataObjectV421.Permanent.CWeeklyTimer</returns>
        ''' <remarks>Object dest can be "Nothing"</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a Nothing argument is replaced by a new instance that the caller
            ' also sees.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches yield a new empty collection for an empty source, because
                ' ConvertList on zero items returns an empty one. Either way the destination's
                ' previous list is replaced rather than appended to.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime is passed as the target so that an existing object is
                ' filled in place. If it is Nothing, a new one is created and the returned value
                ' puts it back on dest; OverTime on the next line follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the object dest already holds, so dest.Permission
                ' must exist before this runs.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        '''  Converts DataObjectV42 object to DataObjectV421
        ''' </summary>
        ''' <param name="sourceList">Object to convert (DataObjectV42)</param>
        ''' <returns>DataObjectV421.Permanent.Parameter.CWeeklyTimerSettingCollection</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iCount As Integer = 0
            Dim newList As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim item As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Items are added in source index order, so position i of the new collection matches
            ' position i of the source. For example, two source settings give a two-item
            ' collection.
            For iCount = 0 To sourceList.Count - 1
                item = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(iCount).IsEnable
                    .Week = sourceList(iCount).Week
                    ' OnTime and OffTime are filled inside the objects the new setting already
                    ' holds rather than replaced. The enable flag, GMT direction, hour and minute
                    ' are copied as they are.
                    With .OnTime
                        .Enable = sourceList(iCount).OnTime.Enable
                        .GmtDirection = sourceList(iCount).OnTime.GmtDirection
                        .Hour = sourceList(iCount).OnTime.Hour
                        .Minute = sourceList(iCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iCount).OffTime.Enable
                        .GmtDirection = sourceList(iCount).OffTime.GmtDirection
                        .Hour = sourceList(iCount).OffTime.Hour
                        .Minute = sourceList(iCount).OffTime.Minute
                    End With
                End With
                newList.Add(item)
            Next

            Return newList

        End Function

        ''' <summary>
        '''  Converts DataObjectV42 object to DataObjectV421 
        ''' </summary>
        ''' <param name="source">Object to convert (DataObjectV42)</param>
        ''' <param name="dest">Object to convert (DataObjectV421)</param>
        ''' <returns>DataObjectV421.Permanent.Parameter.CLunchTime </returns>
        ''' <remarks>Object dest can be "Nothing"</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                           As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same ByRef rule as ConvertItem: a Nothing target becomes a new instance visible to
            ' the caller.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                .IsEnable = source.IsEnable

                ' The on and off times are copied field by field into dest's existing sub-objects,
                ' and hour and minute values pass through unchanged.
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
        '''  Converts DataObjectV42 object to DataObjectV421 
        ''' </summary>
        ''' <param name="source">Object to convert (DataObjectV42)</param>
        ''' <param name="dest">Object to convert (DataObjectV421)</param>
        ''' <returns>DataObjectV421.Permanent.Parameter.COverTime</returns>
        ''' <remarks>Object dest can be "Nothing"</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest

                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as they stand, without
                ' transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function
    End Class
End Namespace
