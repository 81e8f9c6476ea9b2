' Converts the administrator weekly timer settings from the V345 data model into the V422 model.
' ConvertItem is the entry point. It fills either a destination the caller supplies or a newly
' created one, and it rebuilds the per-day schedule list through ConvertList. It hands the lunch
' and overtime sub-objects to ConvertLunchTime and ConvertOverTime, which update them in place.
' The helpers copy values field by field without changing them, so each timer field must mean the
' same thing in both versions.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV422.Common

Namespace V345toV422.Admin
''' <summary>
''' CWeeklyTimer
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer


    '--------------------------------------------------------------
    '機能：CWeeklyTimer変換処理
    '引数：CWeeklyTimer
    '戻値：CWeeklyTimer
    '備考：
    '--------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller passes Nothing, the new object created here also ends
        ' up in the caller's variable, and that same instance is returned.
        If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest
            .IsEnable = source.IsEnable
            ' Either branch gives dest a freshly created collection, so any schedule entries dest
            ' held before are dropped rather than merged; with zero source entries the result is
            ' an empty list, not Nothing.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing dest's property ByRef makes Visual Basic copy it out and write it back, so
            ' an existing LunchTime object is updated in place and a missing one is created by the
            ' helper; the return value is then assigned to the same property.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced; only its two flags are set, so dest must already hold a
            ' Permission object.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With
        Return dest
    End Function

    '--------------------------------------------------------------
    '機能：List変換処理
    '引数：CWeeklyTimerSettingCollection
    '戻値：CWeeklyTimerSettingCollection
    '備考：
    '--------------------------------------------------------------
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                            As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        'Target
        Dim destList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim sourceIndex As Integer = 0
        'destination
        destList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' One destination entry is built per source entry in the same order, so 7 source day
        ' settings yield 7 V422 settings at indexes 0 to 6; a count of zero skips the loop and
        ' returns an empty collection.
        For sourceIndex = 0 To sourceList.Count - 1
            Dim Destination As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With Destination
                .IsEnable = sourceList(sourceIndex).IsEnable
                .Week = sourceList(sourceIndex).Week
                ' OnTime and OffTime of the new setting are filled in place rather than assigned,
                ' so the V422 setting constructor must already have created them.
                With .OnTime
                    .Enable = sourceList(sourceIndex).OnTime.Enable
                    .GmtDirection = sourceList(sourceIndex).OnTime.GmtDirection
                    .Hour = sourceList(sourceIndex).OnTime.Hour
                    .Minute = sourceList(sourceIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(sourceIndex).OffTime.Enable
                    .GmtDirection = sourceList(sourceIndex).OffTime.GmtDirection
                    .Hour = sourceList(sourceIndex).OffTime.Hour
                    .Minute = sourceList(sourceIndex).OffTime.Minute
                End With
            End With
            destList.Add(Destination)
        Next
        Return destList
    End Function

    '--------------------------------------------------------------
    '機能：CLunchTime変換処理
    '引数：CLunchTime
    '戻値：CLunchTime
    '備考：
    '--------------------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                        As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' As in ConvertItem, a Nothing dest is replaced by a new object, which reaches the caller
        ' through ByRef and is also the return value.
        If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

    '--------------------------------------------------------------
    '機能：COverTime変換処理
    '引数：COverTime
    '戻値：COverTime
    '備考：
    '--------------------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                        As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class

End Namespace
