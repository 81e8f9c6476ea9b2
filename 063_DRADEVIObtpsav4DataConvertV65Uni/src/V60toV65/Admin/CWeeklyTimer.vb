' Converts a weekly power-timer setting from the V60 data objects to the matching V65 data
' objects. ConvertItem copies the enable flag and the permissions itself. It hands the per-day
' setting list to ConvertList, the lunch break to ConvertLunchTime and the overtime block to
' ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime fill the destination the
' caller passes in, or create a new one when it is Nothing. ConvertList always builds a fresh
' collection. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports DataObjectV65 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V60toV65.Admin
    ''' <summary>
    ''' The members of the V60 source objects are read directly, so every source passed in, and each
    ''' of its sub-objects, must be non-null or the member access throws.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert Weekly timer 
        ''' </summary>
        ''' <param name="source">Source item</param>
        ''' <param name="dest">Destination item</param>
        ''' <returns>CWeeklyTimer</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a destination created here is also written back to the caller's
            ' variable, and the caller holds the same instance that is returned.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a new empty V65 collection, and a non-empty one is
                ' rebuilt item by item. Either way the destination never shares the V60 collection
                ' object. Reading Count requires the source list to be non-null.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed ByRef, so the helper fills that
                ' object in place when it exists. The return value is assigned back in every case,
                ' so a Nothing LunchTime is replaced by a new object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' Same pattern as the lunch time: an existing OverTime object is reused, a missing
                ' one is created and stored back.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax and PC print permissions are carried over. They are written into
                ' dest.Permission directly, so that object must already exist on the destination.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert Weekly timer settings list
        ''' </summary>
        ''' <param name="sourceList">Source List item</param>
        ''' <returns>CWeeklyTimerSettingCollection</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Items are appended in source index order, so index i of the result corresponds to
            ' index i of the source. A list with zero items skips the loop and returns an empty
            ' collection.
            Dim i As Integer = 0
            Dim dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim item As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                item = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With item
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' The new item's OnTime and OffTime objects are written in place, so they must
                    ' be non-null on a freshly constructed V65 setting or these assignments throw.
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

                dest.Add(item)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Convert Weekly timer - Lunch time
        ''' </summary>
        ''' <param name="source">Source item</param>
        ''' <param name="dest">Destination item</param>
        ''' <returns>CLunchTime</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As in ConvertItem, a Nothing destination is created here and handed back through the
            ' ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' The on and off times are copied field by field, including the GMT direction.
                ' Hour and minute pass through as stored, with no offset applied by this
                ' conversion.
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
        ''' Convert Weekly timer - overtime
        ''' </summary>
        ''' <param name="source">Source item</param>
        ''' <param name="dest">Destination item</param>
        ''' <returns>COverTime</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same reuse-or-create rule as the other converters: an existing destination keeps its
            ' identity and only these three members are overwritten.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password value is copied unchanged, next to the flag that controls whether
                ' it is used.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
