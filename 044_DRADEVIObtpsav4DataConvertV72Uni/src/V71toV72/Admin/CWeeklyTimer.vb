' Converts the weekly timer part of the V71 permanent admin settings into the V72 object of the
' same name. ConvertItem is the entry point: it fills dest, creating it when Nothing, and rebuilds
' the timer list through ConvertList. It hands the lunch-time and over-time sub-objects to
' ConvertLunchTime and ConvertOverTime, which follow the same create-if-Nothing-then-fill pattern
' and return the object they filled. Source objects are only read, and every value is written into
' V72 instances, either new ones or those already reachable from dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V71toV72.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' 自動スリープ情報変換関数
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer,
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a caller that passes Nothing gets the newly created object back
            ' through the argument as well as through the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a brand-new collection, so any settings dest already held
                ' are dropped rather than merged; an empty source list yields an empty V72 list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed in so that an existing instance is filled in
                ' place. When it is Nothing, ConvertLunchTime creates one, and the result is
                ' assigned back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest must already carry a Permission
                ' instance; only FaxPrint and PcPrint are copied into it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With


            End With

            Return dest

        End Function

        ''' <summary>
        ''' 定型時間情報リスト変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトリスト</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V72 collection with one entry per source entry, in the same index
            ' order. For example, a two-entry source (indexes 0 and 1) produces entries 0 and 1
            ' carrying the same Week, IsEnable and on/off times.
            Dim intNo As Integer = 0
            Dim borderTimeList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For intNo = 0 To sourceList.Count - 1
                Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                tmp.IsEnable = sourceList(intNo).IsEnable
                tmp.Week = sourceList(intNo).Week
                
                With tmp
                    ' OnTime and OffTime are filled field by field, so the freshly constructed
                    ' CWeeklyTimerSetting must already provide both sub-objects.
                    With .OnTime
                        .Enable = sourceList(intNo).OnTime.Enable
                        .GmtDirection = sourceList(intNo).OnTime.GmtDirection
                        .Hour = sourceList(intNo).OnTime.Hour
                        .Minute = sourceList(intNo).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(intNo).OffTime.Enable
                        .GmtDirection = sourceList(intNo).OffTime.GmtDirection
                        .Hour = sourceList(intNo).OffTime.Hour
                        .Minute = sourceList(intNo).OffTime.Minute
                    End With

                End With

                borderTimeList.Add(tmp)

            Next intNo

            Return borderTimeList
        End Function

        ''' <summary>
        ''' 昼休み時間設定情報変換関数
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Uses the same create-if-Nothing rule as ConvertItem. The returned object is the one
            ' that was filled: either the caller's existing instance or the new one.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' OnTime and OffTime are copied field by field (Enable, GmtDirection, Hour,
                ' Minute), and both must already exist on dest.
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
        ''' 残業時間設定情報変換関数
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime,
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only the three members below are copied; anything else on an existing dest keeps its
            ' prior value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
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
