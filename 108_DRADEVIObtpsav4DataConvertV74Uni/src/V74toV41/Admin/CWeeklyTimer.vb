' Converts a V74 weekly-timer admin setting into the V41 data model. ConvertItem fills a
' destination object, creating it if none is given, and copies the enable flag and the permission
' flags directly. It hands the schedule list, lunch time and overtime to ConvertList,
' ConvertLunchTime and ConvertOverTime. Each item converter follows the same pattern: create dest
' when it is Nothing, overwrite its fields from source, and return it. A caller can therefore pass
' an existing object to update in place, or Nothing to receive a new one.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Namespace V74toV41.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
                                           ) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable. An existing dest keeps any members that are not assigned below.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' ConvertList returns an empty collection for an empty source as well, so the
                    ' branch above gives the same shape of result.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one V41 setting per source entry, in source order; three
        ''' source entries give three items at indexes 0 to 2. OnTime and OffTime are written into
        ''' without being created here, so the new CWeeklyTimerSetting must already provide them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim objRtn As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' With Count = 0 the range is 0 To -1, so the body never runs and an empty collection
            ' is returned.
            For i = 0 To sourceList.Count - 1
                Dim objItem As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                objItem.IsEnable = sourceList(i).IsEnable
                objItem.Week = sourceList(i).Week
                With objItem
                    ' OnTime
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With

                    ' offTime
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With

                objRtn.Add(objItem)
            Next i

            Return objRtn
        End Function
        ''' <summary>
        ''' Copies the lunch-time enable flag and the on and off times (enable, GMT direction, hour,
        ''' minute) unchanged. The OnTime and OffTime objects of dest must already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                     ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
                                      ) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' offTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag unchanged
        ''' into dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime,
                             ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
                              ) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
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
