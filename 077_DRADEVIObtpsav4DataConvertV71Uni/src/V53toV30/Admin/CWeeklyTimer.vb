' Copies weekly timer settings from the V53 admin object to the V30 one, field by field.
' ConvertItem sets the enable flag, rebuilds the day list through ConvertList, fills lunch time
' and overtime through their own converters, and copies the print permissions. No value is altered
' on the way: hours, minutes and GMT direction are copied as they are.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when Nothing is passed the new object also becomes the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a fresh collection, so any entries dest held before are
                ' dropped; an empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If



                ' dest's own lunch-time object is passed in and filled in place, and a new one is
                ' made only if it is Nothing. A property passed ByRef is written back after the
                ' call and the result is also assigned, so dest ends up holding the object either
                ' way; the overtime line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced, so dest must already hold a Permission object for
                ' these two copies to succeed.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim _newList As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Example: a source list of seven day entries yields seven new V30 entries in the same
            ' order, each with its own copies of the on and off times.
            For i = 0 To sourceList.Count - 1
                Dim _TimerSetting As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                _TimerSetting.IsEnable = sourceList(i).IsEnable
                _TimerSetting.Week = sourceList(i).Week
                With _TimerSetting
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
                _newList.Add(_TimerSetting)
            Next
            Return _newList
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' As in ConvertItem, a Nothing dest is replaced by a new object that the caller also
            ' sees.
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The on and off times copy the same four fields as the weekly entries in
                ' ConvertList; keep the two in step when a field is added.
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as the V53 object holds it.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
