' Converts the weekly timer admin setting from the V401 data object to the V63 one by copying each
' value field by field. ConvertItem is the entry point. It fills an existing or new destination,
' hands the per-day schedule list to ConvertList and the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime, and copies the print permissions itself. Each helper that
' takes a ByRef destination creates it when it is Nothing and returns that same object, so a
' caller can pass an instance to overwrite or pass Nothing and use the return value.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V401toV63.Common.CCommon
Imports System.Data.SqlTypes


Namespace V401toV63.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem( _
      ByVal source As v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
      ByRef dest As v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer _
      ) As v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Creating the destination here lets callers pass Nothing; because dest is ByRef, the
        ' caller's variable then points at the new object as well as receiving it as the return
        ' value.
        If (dest Is Nothing) Then
            dest = New v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' The list is always replaced, never merged, so any entries dest held before are
            ' dropped; an empty source gives a fresh empty collection.
            If source.WeeklyTimerSettingList.Count = 0 Then '空の場合
                .WeeklyTimerSettingList = New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime of dest is passed in, so its object is reused when present; a
            ' new one is built only when it is Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only the fax and PC print flags are carried over, and the Permission object of dest
            ' is written in place rather than replaced.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V63 collection with one new setting per source entry, in the same order, so
    ''' three source days give three V63 entries at indexes 0 to 2; no source entry object is
    ''' reused.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal sourceList As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        Dim ret As New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For index = 0 To sourceList.Count - 1
            dest = New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With dest
                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week
                ' The on and off times are copied separately, each with its own enable flag, GMT
                ' direction, hour and minute, so an entry keeps an on time even when its off time
                ' is disabled.
                With .OnTime
                    .Enable = sourceList.Item(index).OnTime.Enable
                    .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                    .Hour = sourceList.Item(index).OnTime.Hour
                    .Minute = sourceList.Item(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(index).OffTime.Enable
                    .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                    .Hour = sourceList.Item(index).OffTime.Hour
                    .Minute = sourceList.Item(index).OffTime.Minute
                End With
            End With

            ret.Add(dest)
        Next

        Return ret

    End Function

    Public Shared Function ConvertLunchTime( _
         ByVal source As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
         ByRef dest As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime _
         ) As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If (dest Is Nothing) Then
            dest = New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime( _
        ByVal source As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime _
        ) As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied exactly as stored in V401, with no conversion.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function


End Class
End Namespace
