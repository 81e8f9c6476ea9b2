' Copies a weekly-timer admin setting from a source object into a destination of the same V52
' type, field by field. ConvertItem is the entry point. It creates the destination when it is
' Nothing and copies the enable flag. It rebuilds the setting list through ConvertList, and it
' passes the lunch-time and overtime sub-objects to ConvertLunchTime and ConvertOverTime, which
' fill the destination's existing sub-object or create one. Each converter returns the object it
' filled, and a ByRef dest also receives any object created for it.
Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV322.Admin
Public Class CWeeklyTimer

    '***************************************************************************************************
    '関数名　： ConvertItem()
    '関数説明： WeeklyTimerデータ変換
    '
    '戻り値　：                    変換後WeeklyTimer
    '＜引数＞ source：             変換元WeeklyTimer
    '         dest：               変換先WeeklyTimer
    '
    '履歴　　：  2012/09/25　新規作成
    '***************************************************************************************************
    Public Shared Function ConvertItem(ByVal source As V52.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As V52.Device.AdminSetting.Permanent.CWeeklyTimer) As V52.Device.AdminSetting.Permanent.CWeeklyTimer

        ' When the caller passes Nothing, a new object is made and, because dest is ByRef, the
        ' caller's variable is set to it too; otherwise the fields are written into the caller's
        ' own object.
        If dest Is Nothing Then dest = New V52.Device.AdminSetting.Permanent.CWeeklyTimer()

        With dest
            .IsEnable = source.IsEnable '使用区分


            ' An empty source list gives a new empty collection instead of going through
            ' ConvertList; in both branches the destination gets a new collection and never the
            ' source's collection instance.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList) '週タイマ設定情報
            End If
            ' The destination's current LunchTime is passed in, so it is filled in place;
            ' assigning the result back keeps the object that ConvertLunchTime creates when that
            ' property was Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime) '昼休み時間指定
            .OverTime = ConvertOverTime(source.OverTime, .OverTime) '残業中の印刷
            ' Permission is not replaced: only its two flags are written onto the Permission
            ' object that dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint  'Faxデータ印刷が登録者のみ可にする
                .PcPrint = source.Permission.PcPrint  'PCからの自動印刷を許可する
            End With


        End With
        Return dest

    End Function
    ''' <summary>
    ''' Builds a new collection with one new setting per source entry, in the same order. For
    ''' example, a source list of three entries gives three new entries at indexes 0 to 2, each with
    ''' its own week, enable flag and on/off times.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New V52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As V52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            ' A new item is made on every pass because each one is added to the list; reusing one
            ' object would leave every entry holding the last source values.
            destItem = New V52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are filled on the sub-objects the new setting already holds,
                ' copying the enable flag, GMT direction, hour and minute of each.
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
            destList.Add(destItem)
        Next i
        Return destList

    End Function


    ''' <summary>
    ''' Copies the lunch-time enable flag and its start and end times, each with enable flag, GMT
    ''' direction, hour and minute, creating dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As V52.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As V52.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V52.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New V52.Device.AdminSetting.Permanent.Parameter.CLunchTime()


        With dest
            .IsEnable = source.IsEnable                   '設定

            With .OnTime


                .Enable = source.OnTime.Enable                     '開始時刻
                .GmtDirection = source.OnTime.GmtDirection   'GMT
                .Hour = source.OnTime.Hour       'Hour
                .Minute = source.OnTime.Minute   'Minute
            End With
            With .OffTime


                .Enable = source.OffTime.Enable                    '終了時刻
                .GmtDirection = source.OffTime.GmtDirection   'GMT
                .Hour = source.OffTime.Hour       'Hour
                .Minute = source.OffTime.Minute   'Minute
            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Copies the overtime printing flag, the password and its enable flag, creating dest when it
    ''' is Nothing; the returned object is the one that was filled.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As V52.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As V52.Device.AdminSetting.Permanent.Parameter.COverTime) As V52.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New V52.Device.AdminSetting.Permanent.Parameter.COverTime()


        With dest
                .IsEnable = source.IsEnable                   '残業中の印刷

                .Password = source.Password                     'パスワード
                .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest

    End Function


End Class
End Namespace
