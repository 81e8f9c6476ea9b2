' Converts a V60 weekly power-timer setting into its V63 form by copying each field onto a V63
' object. ConvertItem is the entry point. It fills or creates the destination, then passes the
' day-by-day list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each method creates its target only when the caller passes Nothing. An existing
' V63 object is therefore updated in place, and fields the code does not touch keep their old
' values.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter
Namespace V60toV63.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so when the caller passes Nothing the new object is written back to the
        ' caller's variable as well as returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The timer list is always replaced rather than merged. An empty source gives an empty
            ' collection; otherwise each entry is rebuilt by ConvertList.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime and OverTime of dest are passed as targets, so they are reused
            ' when present and created only when missing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)


            ' Only the fax and PC print flags are copied, into the Permission object dest already
            ' holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

        Dim index As Integer = 0  '----- Add 2011/04/20 ------
        Dim returnlist As New CWeeklyTimerSettingCollection

        ' Entries are copied in source order, so a source with three settings gives three new V63
        ' settings at indexes 0 to 2.
        For index = 0 To sourceList.Count - 1
            '------ Add 2011/04/20 ----------------------------

            Dim aItem As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With aItem
                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week
                ' On and off times are copied field by field, including the GMT direction, with no
                ' range check on hour or minute.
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

            returnlist.Add(aItem)
        Next

        Return returnlist
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        '2012/10/29 MFPUnityServiceV1.0 (No.4)
        If dest Is Nothing Then
            ' As in ConvertItem, a new lunch-time object is created only for a Nothing target, and
            ' the ByRef parameter hands it back to the caller.
            dest = New CLunchTime
        End If
        '2012/10/29 MFPUnityServiceV1.0 (No.4)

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

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        '2012/10/29 MFPUnityServiceV1.0 (No.4)
        If dest Is Nothing Then
            dest = New COverTime
        End If
        '2012/10/29 MFPUnityServiceV1.0 (No.4)

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied exactly as held in the source, with no conversion.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
