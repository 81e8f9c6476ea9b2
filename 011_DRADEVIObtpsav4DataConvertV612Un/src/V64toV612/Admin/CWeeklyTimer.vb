' Copies a V6.4 weekly timer admin setting into its V6.12 counterpart, field by field. ConvertItem
' is the entry point. It fills or creates the destination, passes the schedule list to
' ConvertList, and passes the lunch and overtime parts to ConvertLunchTime and ConvertOverTime,
' storing each result back on the destination. ConvertItem and the part converters share one
' pattern: a Nothing destination is replaced by a new object, and because the parameter is ByRef
' the caller's variable receives that object as well as the return value. No value is transformed
' here; only the object types change.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device

Namespace V64toV612.Admin

    Public Class CWeeklyTimer

#Region "Method"

        ''' <summary>
        ''' Every source member read below is dereferenced without a check, so source, its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission must be non-null. An existing
        ''' dest is updated in place rather than rebuilt, so any member not assigned here keeps its
        ''' earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' アイテム生成
            If (dest Is Nothing) Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest

                ' ON/OFF設定情報
                .IsEnable = source.IsEnable
                ' 週タイマー設定
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list still yields a fresh, empty V6.12 collection, so dest
                    ' never keeps schedule entries from an earlier value.
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    ' ConvertList always returns a newly built collection, so any list already on
                    ' dest is replaced, not merged.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' 昼休み時間
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' 超勤停止時間
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' 機能制限
                With .Permission
                    ' Only the fax-print and PC-print flags are carried over, and they are written
                    ' onto the Permission object that dest already holds.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V6.12 collection with one setting per source entry, in the same order; for
        ''' example, three source entries give three settings at indices 0, 1 and 2. sourceList must
        ''' be non-null. An empty list gives an empty collection because the loop runs from 0 to -1
        ''' and never executes.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim destList As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim newData As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                ' インスタンス生成
                newData = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' The new setting's OnTime and OffTime objects are filled in place rather than
                ' replaced, so the code relies on the constructor having created them.
                With newData
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' Attribute => Value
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
                ' Add to List
                destList.Add(newData)

            Next

            Return destList

        End Function

        ''' <summary>
        ''' Copies the enable flag plus the start (OnTime) and end (OffTime) times, each as enable,
        ''' GMT direction, hour and minute. Hours and minutes are passed through without range
        ''' checks or normalisation.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If (dest Is Nothing) Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With dest
                ' ON/OFF設定情報
                .IsEnable = source.IsEnable
                ' 開始時間
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                ' 終了時間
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
        ''' Copies the overtime stop settings unchanged, including the password text and its enable
        ''' flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If (dest Is Nothing) Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime()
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
