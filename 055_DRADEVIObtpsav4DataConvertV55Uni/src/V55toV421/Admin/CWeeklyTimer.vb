' Converts a V55 weekly timer administration setting into its V421 counterpart by copying values
' field by field. ConvertItem is the entry point. It fills a caller-supplied V421 object, or a new
' one when Nothing is passed, and rebuilds the per-day setting list through ConvertList. It then
' hands the lunch and overtime parts to ConvertLunchTime and ConvertOverTime, which follow the
' same fill-or-create pattern. No state is kept between calls, and every method works only on its
' arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter

Namespace V55toV421.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef and is also returned, so the caller sees the same object both ways. The
        ''' timer list on dest is replaced, while lunch time, overtime and permission are filled
        ''' into dest's own objects.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches end with a fresh collection, because ConvertList on an empty
                ' source would also return an empty one. Any list already on dest is therefore
                ' discarded, not merged. The source list must not be Nothing, because Count is
                ' read first.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing dest's current LunchTime lets it be reused and filled in place. When it
                ' is Nothing, ConvertLunchTime creates one, which is assigned back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'Permission
                With .Permission
                    ' Permission is not created here, so dest must already hold one. Only the fax
                    ' print and PC print permissions are copied.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim newCollection As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim newItem As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Walks indices 0 to Count-1, so an empty source yields an empty collection and the
            ' entries keep their order. Each V55 entry gets its own new V421 entry.
            While i <= sourceList.Count - 1
                newItem = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With newItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are written into the sub-objects the new entry already
                    ' holds; nothing new is created for them here.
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
                newCollection.Add(newItem)
                i += 1
            End While

            Return newCollection
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same fill-or-create pattern as ConvertItem. The on and off times are copied
            ' component by component into dest's existing sub-objects.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
