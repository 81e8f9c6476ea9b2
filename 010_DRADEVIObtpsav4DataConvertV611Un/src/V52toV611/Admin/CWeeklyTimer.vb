' Converts the V52 weekly power timer settings of a device's admin data into the V611 object model
' by copying them field by field. ConvertItem is the entry point: it fills a V611 timer passed in
' by the caller, or a newly created one, and builds the per-day setting list through ConvertList.
' It hands the lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime. These three
' methods share one pattern: they reuse the destination object when one is passed and create it
' only when it is Nothing, so a partly filled V611 object can be updated in place.
Option Strict On
Option Explicit On

Namespace V52toV611.Admin

#Region "Adminデータ"

#Region "タイマー設定(週間)"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataConvertV611
    ''' Class	 : V52toV611.Admin.CWeeklyTimer
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 週間タイマー機能
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Class CWeeklyTimer

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 内容をコピーする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a timer created here also reaches the caller through the argument,
            ' not only through the return value.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable

                ' source and its WeeklyTimerSettingList must not be Nothing, because Count is read
                ' directly. An empty source list gives a fresh empty V611 collection, which
                ' replaces whatever dest held.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing child object of dest is passed in, so it is filled in place when
                ' present and a new one is created only when it is Nothing. The result is then
                ' written back to the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is not created here. The two print flags are written into the
                ' Permission object that dest already holds, so that object must exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' リストを変換する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V611 collection with one freshly created setting for each source entry,
            ' added in source order. For example, three V52 entries give three V611 settings whose
            ' Week, enable flag and on/off times match entry by entry. An empty source skips the
            ' loop and returns an empty collection.
            Dim count As Integer = 0
            Dim destList As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim work As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
            For count = 0 To sourceList.Count - 1
                work = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With work
                    .IsEnable = sourceList.Item(count).IsEnable
                    .Week = sourceList.Item(count).Week

                    ' OnTime and OffTime are not created here. The loop writes into the
                    ' sub-objects the new setting already holds, copying the GMT direction, hour
                    ' and minute unchanged with no time-zone adjustment.
                    With .OnTime
                        .Enable = sourceList.Item(count).OnTime.Enable
                        .GmtDirection = sourceList.Item(count).OnTime.GmtDirection
                        .Hour = sourceList.Item(count).OnTime.Hour
                        .Minute = sourceList.Item(count).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(count).OffTime.Enable
                        .GmtDirection = sourceList.Item(count).OffTime.GmtDirection
                        .Hour = sourceList.Item(count).OffTime.Hour
                        .Minute = sourceList.Item(count).OffTime.Minute
                    End With

                End With
                destList.Add(work)
            Next count
            Return destList

        End Function


        ''' <summary>
        ''' Copies the lunch-time enable flag and its start and end times into dest, creating dest
        ''' only when it is Nothing. The OnTime and OffTime sub-objects of dest are written into,
        ''' not replaced.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag and its password settings into dest, creating dest only
        ''' when it is Nothing. The password is carried over unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable

                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

#End Region

#End Region


End Namespace
