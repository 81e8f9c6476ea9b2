' Converts the weekly timer settings from V611 to V34: the enable switch, the per-day on/off
' schedule, the lunch break, overtime and print permissions. ConvertItem fills a destination that
' the caller may pass in or leave as Nothing. It hands the day list to ConvertList and the lunch
' and overtime blocks to ConvertLunchTime and ConvertOverTime. Those two helpers receive the
' destination's current sub-object by reference, fill it or create one when it is Nothing, and
' return it, and ConvertItem stores the returned object back into the destination. Each time value
' is copied as enable flag, GMT direction, hour and minute, with no range check or offset
' adjustment.
Namespace V611toV34.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 変換
        ''' v4.0の新規項目で設定されたデータを引き継ぐ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

#Region "Weekly Timer"

                ' Both branches put a new collection into the destination, so any day settings the
                ' destination held before are dropped; for an empty source the result matches the
                ' empty collection that ConvertList would also return.
                If source.WeeklyTimerSettingList.Count = 0 Then

                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
#End Region

                ' 昼休み
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' 残業
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' 印刷許可
                With .Permission
                    ' Only these two permission flags are copied; any other field of the
                    ' destination's Permission block keeps the value it had before the call.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' リストの変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _cnt As Integer = 0
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _setting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Walks the source by index from 0 to Count - 1, so an empty source runs no iteration;
            ' a source with three entries yields three new V34 settings at positions 0, 1 and 2,
            ' in the same order.
            For _cnt = 0 To sourceList.Count - 1
                ' A new object for each entry keeps the destination entries independent; reusing
                ' one instance would make every entry in the collection show the last day's
                ' values.
                _setting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With _setting
                    .IsEnable = sourceList.Item(_cnt).IsEnable
                    .Week = sourceList.Item(_cnt).Week

                    ' 曜日設定 ON
                    With .OnTime
                        .Enable = sourceList.Item(_cnt).OnTime.Enable
                        .GmtDirection = sourceList.Item(_cnt).OnTime.GmtDirection
                        .Hour = sourceList.Item(_cnt).OnTime.Hour
                        .Minute = sourceList.Item(_cnt).OnTime.Minute
                    End With

                    ' 曜日設定 OFF
                    With .OffTime
                        .Enable = sourceList.Item(_cnt).OffTime.Enable
                        .GmtDirection = sourceList.Item(_cnt).OffTime.GmtDirection
                        .Hour = sourceList.Item(_cnt).OffTime.Hour
                        .Minute = sourceList.Item(_cnt).OffTime.Minute
                    End With

                End With

                dest.Add(_setting)

            Next

            Return dest
        End Function

        ''' <summary>
        ''' 昼休みの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' When the caller passes Nothing a new lunch break object is created; otherwise the
            ' caller's object is updated in place and the same instance is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable

                ' 曜日設定 ON
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' 曜日設定 OFF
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
        ''' 残業の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same pattern as the lunch break: create only when Nothing, otherwise update the
            ' passed object. The password is copied verbatim together with its enable flag, with
            ' no transformation.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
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
