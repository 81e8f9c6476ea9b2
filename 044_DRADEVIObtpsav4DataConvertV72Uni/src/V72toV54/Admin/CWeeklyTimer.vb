' Converts a V72 weekly timer setting into its V54 form, copying values field by field.
' ConvertItem is the entry point. It fills or creates the destination, rebuilds the per-weekday
' list through ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two receive the destination's own sub-objects, so they are filled in
' place or created when absent. Each helper takes its destination ByRef, creates it when it is
' Nothing, and returns it, so the caller gets the same object through both the argument and the
' result.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV54.Common

Namespace V72toV54.Admin
Public Class CWeeklyTimer

    '******************************************************
    '*　機能:WeeklyTimer情報変換処理
    '******************************************************
    ''' <summary>Convert WeeklyTimer Information to V54.</summary>
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A Nothing destination is replaced by a new object, and because dest is ByRef the
        ' caller's variable then points to it. An existing destination is updated in place, so any
        ' member not written below keeps its earlier value.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' Inside this block the lunch-time and overtime sub-objects are passed ByRef to their
        ' converters. VB writes a property passed this way back after the call, so a Nothing value
        ' receives the new object the converter builds.
        With dest
            .IsEnable = source.IsEnable

            '曜日毎設定
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' Both branches put a new collection on dest, so an existing list is replaced and
                ' never merged. An empty source list gives an empty list, and a Nothing source
                ' list would fail on Count.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            '昼休み設定
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            '残業設定
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)


            '印刷許可
            With .Permission
                ' Only the fax and PC print permissions are carried over, and the Permission
                ' object is written in place rather than replaced.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function


    '******************************************************
    '*　機能:WeeklyTimerSettingList変換処理
    '******************************************************
    ''' <summary>Convert WeeklyTimerSettingList</summary>
    Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim retList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The source is walked in index order, so the result keeps the same entry order and count.
        ' With Count 0 the loop does not run and an empty collection is returned.
        For i = 0 To sourceList.Count - 1
            ' Each entry gets a fresh V54 setting, so no object is shared with the source. Its
            ' OnTime and OffTime are filled through the objects the new setting exposes.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            dest.IsEnable = sourceList(i).IsEnable
            dest.Week = sourceList(i).Week
            With dest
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
            retList.Add(dest)
        Next i
        Return retList

    End Function


    '******************************************************
    '*　機能:LunchTime情報変換処理
    '******************************************************
    ''' <summary>Convert LunchTime Informaiton to V54.</summary>
    Public Shared Function ConvertLunchTime( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime


        ' Follows the same create-when-Nothing rule as ConvertItem. The on and off times are
        ' copied part by part, including the GMT direction, with no range check on Hour or Minute.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    '******************************************************
    '*　機能:OverTime情報変換処理
    '******************************************************
    ''' <summary>Convert OverTime Informaiton to V54.</summary>
    Public Shared Function ConvertOverTime( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime


        ' Overtime carries only the enable flag and the password with its enable flag, all copied
        ' unchanged.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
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
