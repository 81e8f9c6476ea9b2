' Copies a V72 weekly power-timer setting into a V52 object. ConvertItem fills the destination,
' creating it when the caller passes Nothing, and hands the nested parts to the other three
' methods. ConvertList rebuilds the per-day entries as new V52 objects. ConvertLunchTime and
' ConvertOverTime update the destination's existing lunch and overtime objects, or create them
' when missing. No state is kept between calls, and the source and its nested parts are read
' directly, so they must all be non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent

Namespace V72toV52.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert item 
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a newly created object is written back to the caller's variable as
            ' well as returned.
            If dest Is Nothing Then dest = New DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace the destination list, so entries already in dest are
                ' discarded rather than merged. An empty source gives an empty V52 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing a property ByRef makes VB copy it in and then back out. An existing
                ' LunchTime object is therefore updated in place, and a missing one is created by
                ' ConvertLunchTime and stored back; OverTime follows the same path.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax and PC print permissions are carried over; any other members of
                ' dest.Permission keep their current values.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V52 collection in source index order, with one newly created setting per
        ''' source item. On and off times are copied field by field, including the GMT direction,
        ''' with no range check or unit conversion. For example, a source of three items gives a
        ''' three-item list in the same order, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim d2List As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim destSetting As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                destSetting.IsEnable = sourceList.Item(i).IsEnable
                destSetting.Week = sourceList.Item(i).Week

                With destSetting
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

                d2List.Add(destSetting)
            Next i
            Return d2List
        End Function

        ''' <summary>
        ''' Convert lunch time
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Uses the same ByRef create-if-missing rule as ConvertItem; values already in dest
            ' are overwritten field by field.
            If dest Is Nothing Then dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Convert OverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The password and its enable flag are assigned directly, with no transformation in
            ' between.
            If dest Is Nothing Then dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function


    End Class
End Namespace
