' Copies the weekly timer admin settings from the V64 object model into the V322 one. ConvertItem
' is the entry point: it fills the destination timer, hands the schedule list to ConvertList and
' the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, then copies the two print
' permissions. Each helper follows the same pattern: it takes an existing destination by
' reference, creates one when it is Nothing, copies field by field and returns it, so callers can
' either reuse an object or take the returned one.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common


Namespace V64toV322.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' 週間タイマーのConvert
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As AdminSetting.Permanent.CWeeklyTimer) _
                                            As AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so a timer created here also replaces the caller's Nothing variable, and
        ' the same object is returned at the end.
        If dest Is Nothing Then
            dest = New AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            .IsEnable = source.IsEnable

            ' Either branch assigns a new collection, so entries already on dest are replaced
            ' rather than merged, and an empty source yields an empty but non-null list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing .LunchTime is passed as the destination and the result is assigned
            ' back, so a lunch-time object created inside the helper ends up on dest even when the
            ' member started as Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest.Permission must already exist; only the two
            ' print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    '''  List Convert
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New CWeeklyTimerSettingCollection

        ' Entries are copied in source order, index i to index i, so three source entries give
        ' three new settings in the same order; a zero count skips the loop and returns an empty
        ' collection.
        For i = 0 To sourceList.Count - 1
            ' A fresh setting is built for each entry and its OnTime and OffTime are filled in
            ' place, so the V322 setting must provide those sub-objects itself.
            Dim itemKey As New CWeeklyTimerSetting
            With itemKey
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
            destList.Add(itemKey)
        Next i

        Return destList

    End Function

    ''' <summary>
    '''  昼休み Convert
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As AdminSetting.Permanent.Parameter.CLunchTime
        ' Same reuse-or-create rule as ConvertItem: an existing lunch-time object is overwritten
        ' field by field, otherwise a new one is made.
        If dest Is Nothing Then
            dest = New AdminSetting.Permanent.Parameter.CLunchTime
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
    '''  残業時間設定 Convert
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                            ByRef dest As AdminSetting.Permanent.Parameter.COverTime) _
                                                            As AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest

            .IsEnable = source.IsEnable
            ' The password is copied unchanged between the two models.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest
    End Function

End Class
End Namespace
