' Copies a weekly timer setting from V71 to V42. ConvertItem copies the enable flag and the print
' permissions itself, and hands the schedule list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. Like ConvertItem, the lunch time and overtime converters
' take a ByRef destination, create it when it is Nothing, overwrite its fields and return it, so
' ConvertItem can pass in its own current sub-objects and assign the result back. Every source
' member is read without a Nothing check, so source and all its nested parts must be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace V71toV42.Admin
    Public Class CWeeklyTimer

#Region "Convert Item To V42"
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a new collection, so any schedules it held before are
                ' dropped. For zero source items ConvertList would also return an empty
                ' collection, so this branch only skips the call.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest.LunchTime is a property passed ByRef, so Visual Basic copies it in and
                ' writes it back after the call. If it was Nothing, the converter creates one, and
                ' the returned object is assigned here again.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into as found on dest, and only FaxPrint and PcPrint are
                ' copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return (dest)
        End Function
#End Region

#Region " CWeeklyTimerSettingCollection "
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim j As Integer = 0
            Dim DestList As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For j = 0 To sourceList.Count - 1
                ' Each schedule entry is a new V42 object. Its OnTime and OffTime parts are filled
                ' in place, so they must already exist on a newly constructed setting.
                Dim temp As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With temp

                    .IsEnable = sourceList(j).IsEnable
                    .Week = sourceList(j).Week
                    With .OnTime
                        ' Hour, Minute and GmtDirection are copied as they are, with no range
                        ' check and no time zone shift; OffTime below follows the same rule.
                        .Enable = sourceList(j).OnTime.Enable
                        .GmtDirection = sourceList(j).OnTime.GmtDirection
                        .Hour = sourceList(j).OnTime.Hour
                        .Minute = sourceList(j).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(j).OffTime.Enable
                        .GmtDirection = sourceList(j).OffTime.GmtDirection
                        .Hour = sourceList(j).OffTime.Hour
                        .Minute = sourceList(j).OffTime.Minute
                    End With

                End With
                DestList.Add(temp)
            Next
            Return DestList
        End Function
#End Region

#Region "Convert Item To V42"
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                        As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

            Return (dest)
        End Function

#End Region

#Region "Convert Item To V42"
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) _
                        As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return (dest)
        End Function

#End Region

    End Class
    
End Namespace
