' Converts v34 weekly timer settings into v74. ConvertItem copies the enable flag and the print
' permissions and rebuilds the weekly setting list. It passes the lunch-time and overtime settings
' to ConvertLunchTime and ConvertOverTime, giving each the object dest already holds so that
' object is filled in place.
Imports v74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports v34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V34toV74.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Unlike lunch time and overtime, WeeklyTimerSettingList is always replaced by a new
    ''' collection, which is empty when the source has none, so any entries already on dest are
    ''' dropped.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       Optional ByRef dest As v74.Permanent.CWeeklyTimer = Nothing) As v74.Permanent.CWeeklyTimer
        '値の生成
        'v4.1で変更
        If dest Is Nothing Then
            dest = New v74.Permanent.CWeeklyTimer
        End If
        'v3.2で追加されたオブジェクト（なし）

        'ver.4.0で追加されたオブジェクト
        Dim obj As v74.Permanent.CWeeklyTimer = dest

        '1.有効  '必須'
        obj.IsEnable = source.IsEnable

        '2.システムウィークリータイマー設定リスト  '任意'
        'SS設定項目
        If source.WeeklyTimerSettingList.Count = 0 Then
            'TP設定項目
            obj.WeeklyTimerSettingList = New v74.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
            'SS設定項目
            obj.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        '3.昼休み設定  '任意'
        obj.LunchTime = ConvertLunchTime(source.LunchTime, obj.LunchTime)

        '4.残業設定  '任意'
        obj.OverTime = ConvertOverTime(source.OverTime, obj.OverTime)

        '5.プリント許可  '必須'
        obj.Permission.FaxPrint = source.Permission.FaxPrint
        obj.Permission.PcPrint = source.Permission.PcPrint

        Return dest
    End Function

    ''' <summary>
    ''' Builds one new setting per source entry, in source order. Week and the on and off times
    ''' (enable, GMT direction, hour, minute) are copied unchanged. An empty source gives an empty
    ''' collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v74.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0

        Dim dest As New v74.Permanent.Parameter.CWeeklyTimerSettingCollection

        For index = 0 To source.Count - 1
            Dim item As New v74.Permanent.Parameter.CWeeklyTimerSetting
            item.IsEnable = source(index).IsEnable
            item.Week = source(index).Week
            With item
                '開始時刻  '条件付き任意'
                With .OnTime
                    .Enable = source(index).OnTime.Enable
                    .GmtDirection = source(index).OnTime.GmtDirection
                    .Hour = source(index).OnTime.Hour
                    .Minute = source(index).OnTime.Minute
                End With

                '終了時間 '条件付き任意'
                With .OffTime
                    .Enable = source(index).OffTime.Enable
                    .GmtDirection = source(index).OffTime.GmtDirection
                    .Hour = source(index).OffTime.Hour
                    .Minute = source(index).OffTime.Minute
                End With
            End With
            dest.Add(item)
        Next

        Return dest

    End Function


    ''' <summary>
    ''' When ConvertItem passes obj.LunchTime, that object is filled in place and returned, so the
    ''' caller's assignment keeps the same reference. A new object is created only when dest is
    ''' Nothing. dest.OnTime and dest.OffTime must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       Optional ByRef dest As v74.Permanent.Parameter.CLunchTime = Nothing) As v74.Permanent.Parameter.CLunchTime
        '値の生成
        If dest Is Nothing Then
            dest = New v74.Permanent.Parameter.CLunchTime
        End If
        dest.IsEnable = source.IsEnable
        '開始時刻  '条件付き任意'
        With dest.OnTime
            .Enable = source.OnTime.Enable
            .GmtDirection = source.OnTime.GmtDirection
            .Hour = source.OnTime.Hour
            .Minute = source.OnTime.Minute
        End With

        '終了時間 '条件付き任意'
        With dest.OffTime
            .Enable = source.OffTime.Enable
            .GmtDirection = source.OffTime.GmtDirection
            .Hour = source.OffTime.Hour
            .Minute = source.OffTime.Minute
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Follows the same pattern as ConvertLunchTime: it fills the given object in place, or creates
    ''' one when dest is Nothing. The password is copied unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                 Optional ByRef dest As v74.Permanent.Parameter.COverTime = Nothing) As v74.Permanent.Parameter.COverTime
        '値の生成
        If dest Is Nothing Then
            dest = New v74.Permanent.Parameter.COverTime
        End If
        dest.IsEnable = source.IsEnable
        dest.Password = source.Password
        dest.IsPasswordEnable = source.IsPasswordEnable

        Return dest
    End Function
End Class
End Namespace
