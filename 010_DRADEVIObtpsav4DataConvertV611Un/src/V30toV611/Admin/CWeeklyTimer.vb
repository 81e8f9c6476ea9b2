' Converts the v3 weekly timer settings into the v4 model: the per-day on/off schedule, the
' lunch-time and over-time sections, and the print permissions. ConvertItem drives the work and
' replaces the schedule list with the result of ConvertList. It passes dest's existing LunchTime
' and OverTime objects to ConvertLunchTime and ConvertOverTime, which fill them in place or create
' them when they are Nothing. Every helper copies values field by field without validating them.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Common

Namespace V30toV611.Admin
Public Class CWeeklyTimer

#Region "Convert Method"

    ''' <summary>
    ''' データコンバート処理
    ''' </summary>
    ''' <param name="source">変換元情報格納省エネ設定(究極実機)データクラス</param>
    ''' <param name="dest">変換先情報格納省エネ設定クラス</param>
    ''' <returns>変換先CWeeklyTimer</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Creating dest only when it is Nothing lets a caller convert into an object it already
        ' holds.
        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches assign a new collection, so any schedule already on a reused dest is
            ' discarded, not merged; an empty source gives an empty collection, never Nothing.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current sub-object is handed over and the returned one is stored back, so an
            ' existing LunchTime or OverTime is updated in place and a missing one is created.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '定型処理印字許可／禁止設定
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' リストアイテムのコンバート処理
    ''' </summary>
    ''' <param name="sourceList">変換元情報格納週間設定リスト(究極実機)データクラス</param>
    ''' <returns>変換先CWeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        Dim result As New v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim dest As v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' One new setting is built per source entry and added in source order; Week, hours and
        ' minutes pass through unchanged, so out-of-range values are not caught here.
        For index = 0 To sourceList.Count - 1
            dest = New v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week
                '開始時刻情報
                With .OnTime
                    .Enable = sourceList.Item(index).OnTime.Enable
                    .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                    .Hour = sourceList.Item(index).OnTime.Hour
                    .Minute = sourceList.Item(index).OnTime.Minute
                End With
                '終了時刻情報
                With .OffTime
                    .Enable = sourceList.Item(index).OffTime.Enable
                    .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                    .Hour = sourceList.Item(index).OffTime.Hour
                    .Minute = sourceList.Item(index).OffTime.Minute
                End With
            End With
            result.Add(dest)
        Next

        Return result

    End Function

    ''' <summary>
    ''' 昼休み設定のコンバート処理
    ''' </summary>
    ''' <param name="source">変換元情報格納昼休み設定(究極実機)データクラス</param>
    ''' <returns>変換先CLunchTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable
            '開始時刻情報
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            '終了時刻情報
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
    ''' 拡張休止設定のコンバート処理
    ''' </summary>
    ''' <param name="source">変換元情報格納昼休み設定(究極実機)データクラス</param>
    ''' <returns>変換先COverTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied as they stand, whatever IsEnable holds.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
