' Copies a device's weekly power timer settings from the v4.21 data objects into the V71 data
' objects, field by field. ConvertItem is the entry point. It copies the enable flag and then
' delegates to ConvertList for the per-day schedule, to ConvertLunchTime for the lunch break and
' to ConvertOverTime for the overtime password. Last it copies the two print permissions. Each
' helper that takes a ByRef dest fills an existing object when one is given, or creates one when
' it is Nothing. The caller's variable then holds that object as well as the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace V421toV71.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' 機能：・Get value [WeeklyTimer] from v4.21 to V4.7
        ''' 引数：v4.21 Device.AdminSetting.Permanent.IWeeklyTimer 
        ''' 戻値：V4.7 Device.AdminSetting.Permanent.CWeeklyTimer
        ''' </summary>
        ''' <param name="source">v421.Device.AdminSetting.Permanent.CWeeklyTimer</param>
        ''' <param name="dest">V4.7 Device.AdminSetting.Permanent.CWeeklyTimer</param>
        ''' <returns>v4.7 Device.AdminSetting.Permanent.CWeeklyTimer</returns>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, _
                            ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) _
                            As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Passing an existing dest updates it in place. Any member this method does not assign
            ' keeps its previous value, while a Nothing dest is replaced by a new instance visible
            ' to the caller through ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest

                .IsEnable = source.IsEnable

                '.WeeklyTimerSettingList
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '.LunchTime 
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '.OverTime 
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are written, into the Permission object dest already
                ' holds. No new Permission is created here.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function


        ''' <summary>
        ''' 機能：Get value list {"CWeeklyTimerSettingCollection"} from v4.2.1 to V4.7.1
        ''' 引数：CWeeklyTimerSettingCollection v4.21 
        ''' 戻値：CWeeklyTimerSettingCollection V4.7.1 
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>CWeeklyTimerSettingCollection</returns>
        Public Overloads Shared Function ConvertList( _
                             ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                             ) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a new V71 collection in source order, one new setting per source entry. For
            ' example, three v4.21 entries give three V71 entries at indexes 0 to 2.
            Dim i As Integer = 0
            Dim dest As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim item As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                item.IsEnable = sourceList.Item(i).IsEnable
                item.Week = sourceList.Item(i).Week
                ' item.OnTime 
                With item.OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                ' item.OffTime 
                With item.OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
                ' Each converted entry is appended, so the output count always equals
                ' sourceList.Count.
                dest.Add(item)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' 機能：Get value [LunchTime] from v4.21 to V4.7
        ''' 引数：v4.21 .LunchTime
        ''' 戻値：V4.7 .LunchTime
        ''' </summary>
        ''' <param name="source"> v4.21 .LunchTime</param>
        ''' <param name="dest"> v4.7 .LunchTime</param>
        ''' <returns >v4.7 .LunchTime </returns>
        Public Overloads Shared Function ConvertLunchTime( _
                            ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                            ByRef dest As CLunchTime) As CLunchTime

            ' Follows the same reuse-or-create rule as ConvertItem. The on and off times are
            ' copied into the OnTime and OffTime objects that dest already holds.
            If dest Is Nothing Then
                dest = New CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable

                '.OnTime 
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                '.OffTime 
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
        ''' 機能：Get value [OverTime] from v4.21 to V4.7
        ''' 引数：v4.21 .OverTime
        ''' 戻値：V4.7 .OverTime
        ''' </summary>
        ''' <param name="source"> v4.21 .OverTime</param>
        ''' <param name="dest"> v4.7 .OverTime</param>
        ''' <returns >v4.7 .OverTime </returns>
        Public Overloads Shared Function ConvertOverTime( _
                            ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                            ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password value is copied unchanged, with its enable flag alongside.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
