' Copies a V42 weekly timer settings object into a V50 one, field by field, with no value changed
' on the way. ConvertItem is the entry point. It sets the top-level enable flag and the fax and PC
' print permissions itself. It hands the schedule list, the lunch-time block and the overtime
' block to ConvertList, ConvertLunchTime and ConvertOverTime. Each item converter takes its target
' ByRef and creates it when it is Nothing, so a caller can pass an existing V50 object to
' overwrite in place or pass Nothing to get a fresh one. Either way, the filled object is also
' returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V42toV50.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' データ判定・移行　V42→V50
        ''' </summary>
        ''' <param name="source">旧Object</param>
        ''' <param name="dest">新Object</param>
        ''' <returns>new CWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, the object created here is written back to the caller's
            ' variable as well as returned.
            If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The schedule list is always replaced rather than merged, so entries already on
                ' dest are dropped. An empty source gives an empty V50 collection, never Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' VB copies a property passed ByRef back after the call, so ConvertLunchTime can
                ' fill the existing V50 sub-object or create one when it is Nothing. The returned
                ' object is then assigned to the property again, and ConvertOverTime on the next
                ' line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' データ判定・移行　V42→V50 (CWeeklytimerSettingCollection)
        ''' </summary>
        ''' <param name="sourceList">旧CWeeklyTimerSettingCollection</param>
        ''' <returns>新CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V50 collection with one entry per source entry, in the same order. For
            ' example, a source holding 3 settings at indexes 0 to 2 yields a collection of 3 new
            ' settings in that order.
            Dim destinationList As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim destination As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i As Integer = 0 To sourceList.Count - 1
                destination = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destination
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled through the sub-objects the newly created
                    ' setting already holds. Enable flag, GMT direction, hour and minute are
                    ' copied unchanged.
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
                destinationList.Add(destination)
            Next
            Return destinationList
        End Function

        ''' <summary>
        ''' 9.Lunch Time 設定 V42→V50
        ''' </summary>
        ''' <param name="source">旧CLunchTime</param>
        ''' <param name="dest">新CLunchTime</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same ByRef pattern as ConvertItem: a Nothing target is created here and
            ' handed back through both dest and the return value. The on and off times are copied
            ' field for field into the target's existing OnTime and OffTime objects.
            If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' 10.Overtime設定 V42→V50
        ''' </summary>
        ''' <param name="source">旧COverTime</param>
        ''' <param name="dest">新COverTime</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied exactly as held in V42, with no
                ' transformation between the two versions.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
