' Converts V32 weekly timer settings into V74 ones. ConvertItem fills a given or new V74 object
' and builds the per-day list through ConvertList. It hands the lunch time and overtime blocks to
' ConvertLunchTime and ConvertOverTime. These reuse dest's existing sub-objects, or create them
' when absent. The permission flags are copied directly.
Option Strict On
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V32toV74.Common.CCommon

Namespace V32toV74.Admin
Public Class CWeeklyTimer
	Public Shared Function ConvertItem(ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

		If dest Is Nothing Then
			dest = New V4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
		End If
		With dest
			.IsEnable = source.IsEnable
			' In both branches the V74 list is a new collection that replaces whatever list dest
			' held.
			If source.WeeklyTimerSettingList.Count = 0 Then
				' SP2946
                .WeeklyTimerSettingList = New V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
			End If
            ' The current sub-object is passed so that it is reused when present. The returned
            ' object is assigned back, so a missing one is replaced by a new instance.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
		End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        ' Builds a new collection with one new V74 setting per source item, in the same order. An
        ' empty source gives an empty collection.
        Dim list As New V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To source.Count - 1
            Dim timerSetting As New V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            timerSetting.IsEnable = source.Item(i).IsEnable
            timerSetting.Week = source.Item(i).Week
            With timerSetting
                ' OnTime and OffTime are expected to already exist on the new setting. Their
                ' enable flag, GMT direction, hour and minute are copied with no range check.
                With .OnTime
                    .Enable = source.Item(i).OnTime.Enable
                    .GmtDirection = source.Item(i).OnTime.GmtDirection
                    .Hour = source.Item(i).OnTime.Hour
                    .Minute = source.Item(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = source.Item(i).OffTime.Enable
                    .GmtDirection = source.Item(i).OffTime.GmtDirection
                    .Hour = source.Item(i).OffTime.Hour
                    .Minute = source.Item(i).OffTime.Minute
                End With
            End With
            list.Add(timerSetting)
        Next
        Return list
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            ' The same four on/off fields as in the weekly entries are copied into dest's existing
            ' OnTime and OffTime.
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

    Public Shared Function ConvertOverTime(ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New V4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as it is, along with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
