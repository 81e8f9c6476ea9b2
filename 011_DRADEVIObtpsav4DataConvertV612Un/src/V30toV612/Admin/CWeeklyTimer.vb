' Converts weekly timer settings from the V30 model to the V612 model. ConvertItem fills the
' top-level object and delegates the day list to ConvertList and the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each helper either fills the object it receives or creates
' one when given Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V30toV612.Admin
    ''' <summary>
    ''' WeeklyTimerクラスを定義する.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 変換する.
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The day list is always replaced, never merged. An empty source yields a new
                ' empty collection; otherwise ConvertList builds a new collection, so any entries
                ' previously on dest are discarded.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime of dest is passed ByRef, so it is filled in place when
                ' present or created when Nothing, and then assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into directly and is not created here, so it must already
                ' be non-null on dest.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingをコンバートする.
        ''' </summary>
        ''' <param name="sourceList">変換元List</param>
        ''' <returns>変換後のList</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim count As Integer = 0
            Dim target As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Creates one new setting for each source entry, in the same order, copying the enable
            ' flag, the week and both on and off times field by field.
            For count = 0 To sourceList.Count - 1
                item = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With item
                    .IsEnable = sourceList.Item(count).IsEnable
                    .Week = sourceList.Item(count).Week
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
                target.Add(item)
            Next
            Return target
        End Function

        ''' <summary>
        ''' LunchTimeをコンバートする.
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pattern as the other converters: a Nothing dest is allocated and returned
            ' through the ByRef parameter, then the on and off times are copied into it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' OverTimeをコンバートする.
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            ' A Nothing dest is allocated; then the enable flag, password and password-enable flag
            ' are copied as they are.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime()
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
