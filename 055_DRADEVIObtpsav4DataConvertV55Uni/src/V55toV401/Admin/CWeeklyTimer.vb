' Copies a V55 weekly timer setting into the V401 object model field by field. ConvertItem is the
' entry point: it fills or creates the destination timer, rebuilds its per-day setting list
' through ConvertList, and hands the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two fill the destination's existing child objects when present and create
' them otherwise. No state is kept between calls, and the source is only read.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV401.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common


Namespace V55toV401.Admin
Public Class CWeeklyTimer


    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                                                       As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so when the caller passes Nothing the new object also lands in the
        ' caller's variable, besides being returned.
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches replace whatever list dest held before. An empty source gets a fresh
            ' empty collection directly; ConvertList would give the same empty result.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current .LunchTime is passed ByRef and filled in place when it exists, so its
            ' identity is kept. Assigning the return value back covers the case where it was
            ' Nothing and a new one was made.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced: only FaxPrint and PcPrint are written into the object
            ' dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function


    ''' <summary>
    ''' Builds a new V401 collection with one new setting per source item, in the same index order,
    ''' so a source with zero items yields an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intCount As Integer = 0
        Dim Out As New CWeeklyTimerSettingCollection
        Dim Station As CWeeklyTimerSetting

        For intCount = 0 To sourceList.Count - 1
            Station = New CWeeklyTimerSetting

            With Station
                .IsEnable = sourceList.Item(intCount).IsEnable
                .Week = sourceList.Item(intCount).Week

                ' On and off times are written part by part into the sub-objects the new setting
                ' already carries, GMT direction included, with no range check on hour or minute.
                With .OnTime
                    .Enable = sourceList.Item(intCount).OnTime.Enable
                    .GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
                    .Hour = sourceList.Item(intCount).OnTime.Hour
                    .Minute = sourceList.Item(intCount).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(intCount).OffTime.Enable
                    .GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
                    .Hour = sourceList.Item(intCount).OffTime.Hour
                    .Minute = sourceList.Item(intCount).OffTime.Minute
                End With
            End With

            ' 追加
            Out.Add(Station)
        Next
        Return Out
    End Function


    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                                            As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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


    Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                                            As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Same ByRef reuse as ConvertLunchTime; the password and its enable flag are copied as
        ' they are.
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime()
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
