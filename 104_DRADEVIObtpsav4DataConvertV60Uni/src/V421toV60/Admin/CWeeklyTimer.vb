' Copies a V421 weekly timer admin setting into the V60 object model, field by field. ConvertItem
' is the entry point. It fills or creates the destination and rebuilds the daily on/off schedule
' list through ConvertList. It then passes the lunch-time and overtime parts to ConvertLunchTime
' and ConvertOverTime, handing over the destination's current sub-objects so they are filled in
' place when they exist. Each helper that takes a dest creates it when given Nothing and returns
' it, so the result can be assigned straight back. The shown code only reads the source objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace V421toV60.Admin
    Public Class CWeeklyTimer
#Region "Public Method"

        ''' <summary>
        ''' Weekly Timer Setting管理
        ''' </summary>
        ''' <param name="source">変換元CWeeklyTimer</param>
        ''' <param name="dest">変換先CWeeklyTimer</param>
        ''' <returns>変換先CWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the new object as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace dest's list outright, so entries already on a reused dest
                ' are never merged with or appended to.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest.LunchTime is handed over as dest; when it is Nothing a new
                ' CLunchTime is created, and the result is stored back on the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is filled in place rather than created, so dest must already hold a
                ' Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Weekly Timer Setting管理リスト
        ''' </summary>
        ''' <param name="sourceList">変換元CWeeklyTimerSettingCollection</param>
        ''' <returns>変換先CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Loop index into the source collection.
            Dim i As Integer = 0
            Dim objV60 As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objTimerSetting As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' The result is always a new collection with one V60 setting per source entry, in
            ' source order; for example, 7 source entries give 7 V60 entries.
            objV60 = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' A new object per entry, so no two V60 entries share state.
                objTimerSetting = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objTimerSetting
                    ' Week is copied as-is, with no range check or remapping.
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    ' OnTime and OffTime are filled in place, which relies on a new V60
                    ' CWeeklyTimerSetting already holding both objects.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        ' GmtDirection, Hour and Minute are copied unchanged, so no time-zone
                        ' shift or rounding happens during conversion.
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
                objV60.Add(objTimerSetting)
            Next

            Return objV60

        End Function

        ''' <summary>
        ''' 昼休時間
        ''' </summary>
        ''' <param name="source">変換元CLunchTime</param>
        ''' <param name="dest">変換先CLunchTime</param>
        ''' <returns>変換先CLunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same create-if-Nothing pattern as ConvertItem; an existing dest is overwritten field
            ' by field and returned.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The sub-objects are filled in place, so the V60 CLunchTime must already hold
                ' OnTime and OffTime.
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
        ''' Over time
        ''' </summary>
        ''' <param name="source">変換元COverTime</param>
        ''' <param name="dest">変換先COverTime</param>
        ''' <returns>変換先COverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Only these three fields are carried over, and Password is copied verbatim.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
