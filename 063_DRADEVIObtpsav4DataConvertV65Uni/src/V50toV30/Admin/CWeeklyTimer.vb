' Copies the weekly timer settings from the v5.0 object model into the v3.0 model. ConvertItem
' handles the top-level object and passes the per-day setting list to ConvertList, and the
' lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. Each of those converters
' creates its target when it is given Nothing.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V50toV30.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is created only when it is Nothing; otherwise its fields are overwritten in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' destがNothingならば
            ' 呼び元変数に返す型のnewをする
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If


            With dest

                .IsEnable = source.IsEnable

                ' Both branches replace dest's list with a new collection rather than adding to
                ' it, so any entries already in dest are dropped. An empty source gets an empty
                ' collection without a call to ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest's current LunchTime is passed ByRef, so when it is Nothing the converter
                ' creates one, and the returned object is assigned back either way. The same holds
                ' for OverTime on the next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is filled field by field on the object dest already holds, and no new
                ' object is created for it here.
                With .Permission()
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new v3.0 setting per source entry, in the same order.
        ''' Each copies the enable flag, the day, and both the on and off times (enable, GMT
        ''' direction, hour, minute). For example, two source entries give destList items 0 and 1,
        ''' matching source items 0 and 1.
        ''' </summary>
        Public Shared Function ConvertList _
        ( _
        ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intCounter As Integer = 0

            Dim destList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dataDest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            destList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For intCounter = 0 To (sourceList.Count - 1)

                dataDest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With dataDest
                    .IsEnable = sourceList.Item(intCounter).IsEnable
                    .Week = sourceList.Item(intCounter).Week
                    With .OnTime()
                        .Enable = sourceList.Item(intCounter).OnTime.Enable
                        .GmtDirection = sourceList.Item(intCounter).OnTime.GmtDirection
                        .Hour = sourceList.Item(intCounter).OnTime.Hour
                        .Minute = sourceList.Item(intCounter).OnTime.Minute
                    End With
                    With .OffTime()
                        .Enable = sourceList.Item(intCounter).OffTime.Enable
                        .GmtDirection = sourceList.Item(intCounter).OffTime.GmtDirection
                        .Hour = sourceList.Item(intCounter).OffTime.Hour
                        .Minute = sourceList.Item(intCounter).OffTime.Minute
                    End With
                End With

                destList.Add(dataDest)

            Next

            Return destList

        End Function

        ''' <summary>
        ''' Fills the v3.0 lunch time, or creates it when dest is Nothing, copying the enable flag
        ''' and the on and off times field by field.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' destがNothingならば
            ' 呼び元変数に返す型のnewをする
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                With .OnTime()
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                With .OffTime()
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Fills the v3.0 overtime setting, or creates it when dest is Nothing. The password and
        ''' its enable flag are copied as they are.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' destがNothingならば
            ' 呼び元変数に返す型のnewをする
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
