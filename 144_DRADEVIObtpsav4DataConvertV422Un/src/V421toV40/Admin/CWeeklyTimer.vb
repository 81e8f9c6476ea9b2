' Copies a weekly timer setting from the V421 data objects into the V40 data objects, field by
' field. ConvertItem fills the destination, or creates it when it is Nothing. It replaces the
' destination's setting list with one built by ConvertList. It passes the destination's current
' LunchTime and OverTime objects to ConvertLunchTime and ConvertOverTime, which overwrite them or
' create them when absent. Because each dest parameter is ByRef, a new object reaches the caller's
' variable as well as the return value. Source objects and their nested members are read without
' null checks, so they must be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Namespace V421toV40.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' 2.05.000 2014/11/18 add v4.8 週間タイマー対応
        '''                     授業中対応
        '''                     起動時停止機能対応
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Creating the object here lets callers pass Nothing to get a fresh V40 timer, while
            ' an existing object is updated in place and keeps any members this method does not
            ' touch.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable                                                                                                 '2.05.000 mod

                ' An empty source list gives a new empty collection. ConvertList would also return
                ' an empty one for zero items, since its loop runs from 0 to -1. Either way the
                ' destination's previous list is replaced rather than merged, so repeated
                ' conversions never accumulate entries.
                If source.WeeklyTimerSettingList.Count = 0 Then                                                                             '2.05.000 add
                    .WeeklyTimerSettingList = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection       '2.05.000 add
                Else                                                                                                                        '2.05.000 add
                    ' ConvertList builds new item objects, so the destination list shares no
                    ' setting objects with the source.
                    .WeeklyTimerSettingList = (ConvertList(source.WeeklyTimerSettingList))                                                  '2.05.000 add
                End If                                                                                                                      '2.05.000 add

                '授業中対応 2.05.000 add
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '起動時停止機能対応 2.05.000 add
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '週間タイマー印刷許可 2.05.000 add
                With .Permission
                    ' Only these two print flags are copied from the source permission; the
                    ' Permission object itself is the destination's own and is never replaced.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns a new V40 collection with one new setting per source entry, in source order.
        ''' Each setting gets the enable flag, the week, and both on and off times: enable, GMT
        ''' direction, hour and minute. For example, a source holding 7 entries yields 7 items at
        ''' indexes 0 to 6, with item 3 copied from source item 3.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim Count As Integer = 0
            Dim dest As New CWeeklyTimerSettingCollection
            ' Count and count are the same variable, because Visual Basic names are
            ' case-insensitive.
            For count = 0 To sourceList.Count - 1
                Dim destItem As New CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(count).IsEnable
                    .Week = sourceList(count).Week
                    With .OnTime
                        .Enable = sourceList(count).OnTime.Enable
                        .GmtDirection = sourceList(count).OnTime.GmtDirection
                        .Hour = sourceList(count).OnTime.Hour
                        .Minute = sourceList(count).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(count).OffTime.Enable
                        .GmtDirection = sourceList(count).OffTime.GmtDirection
                        .Hour = sourceList(count).OffTime.Hour
                        .Minute = sourceList(count).OffTime.Minute
                    End With
                End With
                dest.Add(destItem)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' 授業中
        ''' 2.05.000 add v4.8 週間タイマー対応
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            ' Overwrites the given lunch-time object, or a new one when it is Nothing, with the
            ' source's enable flag and on and off times. Callers must assign the return value or
            ' rely on the ByRef update.
            If dest Is Nothing Then
                dest = New CLunchTime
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

        ''' <summary>
        ''' 起動時停止機能
        ''' 2.05.000 add v4.8 週間タイマー対応
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            ' Copies the enable flag, the password and the password-enable flag unchanged. A
            ' Nothing destination is replaced by a new V40 object.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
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
