' Converts the V40 weekly timer settings to V66: ConvertItem copies the top-level switches and
' delegates the daily schedule list, the lunch break and the overtime parts to the other three
' methods. Each method that takes a dest allocates its V66 target when given Nothing, fills it
' field by field and returns it. Callers may therefore pass an existing object to update, or
' Nothing to get a new one.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V40toV66.Admin
Public Class CWeeklyTimer

#Region "Public"

    'Input Admin Setting Info
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable

            ' Both branches install a new collection, so schedules already on dest are dropped
            ' rather than merged; with an empty source the result is simply an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' LunchTime and OverTime are converted into dest's current sub-objects, or into new
            ' ones when those are Nothing. The result is assigned back, so dest always ends with a
            ' non-Nothing value.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written into dest's existing object, so it must not be Nothing here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function


    ''' <summary>
    ''' Produces one new V66 setting per source entry, in index order, with Week and the on and off
    ''' times copied unchanged; Hour and Minute are not range-checked.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim result As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim pData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To source.Count - 1
            ' A new object per iteration is required because pData is added by reference; reusing
            ' one instance would make every entry in result the same object.
            pData = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With pData
                .IsEnable = source(i).IsEnable
                .Week = source(i).Week
                With .OnTime
                    .Enable = source(i).OnTime.Enable
                    .GmtDirection = source(i).OnTime.GmtDirection
                    .Hour = source(i).OnTime.Hour
                    .Minute = source(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = source(i).OffTime.Enable
                    .GmtDirection = source(i).OffTime.GmtDirection
                    .Hour = source(i).OffTime.Hour
                    .Minute = source(i).OffTime.Minute
                End With
            End With
            result.Add(pData)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Copies the enable flag and both the on and off times, including GmtDirection, into dest's
    ''' existing OnTime and OffTime parts.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as stored in the V40 object, with no conversion.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

#End Region


End Class
End Namespace
