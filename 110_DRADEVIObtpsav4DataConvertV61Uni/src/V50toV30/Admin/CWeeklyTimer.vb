' Copies a V5.0 weekly timer setting into the V3.0 object: the enable flag, the per-day timer
' entries, the lunch time and overtime parts, and the print permissions. ConvertItem drives the
' work and calls ConvertList, ConvertLunchTime and ConvertOverTime for the nested parts. It passes
' the destination's existing lunch and overtime objects, so those are filled in place when
' present. ConvertLunchTime and ConvertOverTime create their target only when given Nothing, while
' ConvertList always builds a new collection.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V50toV30.Admin
    ''' <summary>Change from V5.0 to V3.0</summary>
    ''' <remarks>Add 2009/04/10</remarks>
    Public Class CWeeklyTimer

        ''' <summary>Convert From V5.0 to V3.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V3.0</param>
        ''' <remarks>Add 2009/04/10</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A missing destination is created; a supplied one is updated in place, and the same
            ' reference is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Either branch replaces the list outright, so entries already in dest are
                ' dropped; an empty source gets an empty V3.0 collection without calling
                ' ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)

                End If

                ' .LunchTime is passed ByRef, so if it is Nothing the newly created object is
                ' assigned back; the return value is also stored.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is not replaced; only its FaxPrint and PcPrint values are
                ' copied into the object dest already has.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>Convert From V5.0 to V3.0</summary>
        ''' <param name="sourceList">V5.0</param>
        ''' <remarks>Add 2009/04/10</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Always returns a new collection with one new V3.0 entry per source entry, in the
            ' same order. For example, a source of 3 entries gives 3 items at indexes 0 to 2.
            Dim new30List As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            Dim newItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' sourceList must not be Nothing. A count of 0 skips the loop and returns an empty
            ' collection, although ConvertItem never calls this method in that case.
            For intIndex = 0 To sourceList.Count - 1
                newItem = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With newItem
                    .IsEnable = sourceList(intIndex).IsEnable
                    .Week = sourceList(intIndex).Week

                    ' The on and off times are copied field by field (Enable, GmtDirection, Hour,
                    ' Minute) into the sub-objects the new entry already holds.
                    With .OnTime
                        .Enable = sourceList(intIndex).OnTime.Enable
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                        .Hour = sourceList(intIndex).OnTime.Hour
                        .Minute = sourceList(intIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                        .Hour = sourceList(intIndex).OffTime.Hour
                        .Minute = sourceList(intIndex).OffTime.Minute
                    End With

                End With
                new30List.Add(newItem)
            Next

            Return new30List

        End Function

        ''' <summary>Convert From V5.0 to V3.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V3.0</param>
        ''' <remarks>Add 2009/04/10</remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same create-if-Nothing rule as ConvertItem, and the on and off times are
            ' copied into dest's existing sub-objects.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        ''' <summary>Convert From V5.0 to V3.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V3.0</param>
        ''' <remarks>Add 2009/04/10</remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Copies the overtime flag, password and password flag as they are, with no
            ' conversion.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
