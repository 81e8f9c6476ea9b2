' Converts the version 3.1 weekly timer settings into the version 5.5 object. ConvertItem copies
' the enable flag and the print permissions itself. It delegates the per-day list to ConvertList,
' the lunch period to ConvertLunchTime and the overtime settings to ConvertOverTime. The settings
' list is always rebuilt as a new collection, whereas the lunch and overtime objects are reused
' from the destination when present.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V31toV55.Admin
Public Class CWeeklyTimer
#Region "ConvertItem"
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       ) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' Either branch installs a new collection, so any settings list the destination
            ' already held is replaced; an empty source gives an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is passed in, so it is filled in place when
            ' present and created otherwise. The result is then stored back on dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            ' OverTime is handled the same way as LunchTime.
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intIndex As Integer = 0
        ' A fresh collection is built on every call; entries keep the source order, and each one
        ' is a new setting object.
        Dim dest As New CWeeklyTimerSettingCollection

        For intIndex = 0 To sourceList.Count - 1
            ' Each setting copies the weekday, its enable flag and the on and off times, including
            ' their GmtDirection, field by field.
            Dim set1 As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With set1
                .IsEnable = sourceList(intIndex).IsEnable
                .Week = sourceList(intIndex).Week
                With .OnTime
                    .Enable = sourceList(intIndex).OnTime.Enable
                    .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                    .Hour = sourceList(intIndex).OnTime.Hour
                    .Minute = sourceList(intIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(intIndex).OffTime.Enable
                    .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                    .Hour = sourceList(intIndex).OffTime.Hour
                    .Minute = sourceList(intIndex).OffTime.Minute
                End With
            End With
            dest.Add(set1)
        Next

        Return dest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' An existing lunch time object is updated in place and keeps its identity; a new one is
        ' made only when none is given.
        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime _
                                           ) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

        With dest
            .IsEnable = source.IsEnable
            ' The overtime password and its enable flag are copied unchanged from the source.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
