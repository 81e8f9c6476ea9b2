' Converts V40 schedule settings to their V5211 counterparts by copying each field across: a
' weekly on/off timer list, a lunch-time window and an over-time setting. The three methods are
' independent. ConvertList builds a new collection, while ConvertLunchTime and ConvertOverTime
' fill a caller-supplied object or create one when given Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Namespace V40tov5211.Admin
	Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerSettingList 変換
        ''' </summary>
        ''' <param name="source">Unity V4 - 週間タイマー設定リスト</param>
        ''' <returns>V5211 - 週間タイマー設定リスト</returns>
        Public Shared Function ConvertList(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' A new collection is built on each call, with one new V5211 setting per source entry
            ' in the same order, so destList.Count equals source.Count. An empty source gives an
            ' empty list.
            Dim destList As New V5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _weekly As V5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To source.Count - 1
                _weekly = New V5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _weekly
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week
                    ' OnTime and OffTime are filled inside the new setting's existing sub-objects.
                    ' Enable, GmtDirection, Hour and Minute are copied unchanged, with no range
                    ' check or time-zone adjustment here.
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With
                End With
                destList.Add(_weekly)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' CLunchTime　変換
        ''' </summary>
        ''' <param name="source">Unity V4 - 昼休み設定オブジェクト</param>
        ''' <param name="dest">V5211 - 昼休み設定オブジェクト</param>
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertLunchTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' dest is ByRef, so a Nothing argument is replaced by a new object that the caller
            ' sees. The same object is returned either way. The on and off times are copied field
            ' by field, exactly as in ConvertList.
            If dest Is Nothing Then
                dest = New V5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' COverTime　変換
        ''' </summary>
        ''' <param name="source">Unity V4 - 時間外設定オブジェクト</param>
        ''' <param name="dest">V5211 - 時間外設定オブジェクト</param>
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertOverTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V5211.Device.AdminSetting.Permanent.Parameter.COverTime) As V5211.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same create-if-Nothing rule as ConvertLunchTime. The password and its enable flag
            ' are copied as they are, without any transformation.
            If dest Is Nothing Then
                dest = New V5211.Device.AdminSetting.Permanent.Parameter.COverTime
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
