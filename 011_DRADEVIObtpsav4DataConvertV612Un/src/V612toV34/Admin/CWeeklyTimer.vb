' Copies a V612 weekly-timer admin setting into a V34 weekly-timer object, one field at a time.
' ConvertItem is the entry point. It makes sure a destination exists, copies the enable flag and
' two print permissions, and passes the schedule list, lunch time and overtime to ConvertList,
' ConvertLunchTime and ConvertOverTime. Apart from creating a missing top-level destination, the
' helpers write into the sub-objects that destination already holds, while ConvertList always
' builds a new collection. No source member is checked for Nothing, so a missing V612 sub-object
' raises an exception.
Option Explicit On
Option Strict On


Namespace V612toV34.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' V612のWeeklyTimerをV34のWeeklyTimerに変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) _
                        As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, the caller also sees the instance created here; an existing dest
        ' keeps every field not overwritten below.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        '--------------------------------------------------------------------
        ' WeeklyTimer
        '--------------------------------------------------------------------
        With dest

            '詳細データの設定
            ' CWeeklyTimer 

            ' 有効/無効
            .IsEnable = source.IsEnable

            ' Both branches assign a new collection, so any list already on dest is replaced,
            ' never merged. Reading Count requires the V612 list to exist, and an empty list gives
            ' an empty V34 collection without calling ConvertList.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                ' 時刻設定リスト
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' ランチタイム
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            ' オーバータイム
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' パーミッション
            .Permission.FaxPrint = source.Permission.FaxPrint
            ' Like FaxPrint just above, PcPrint is written into the Permission object dest already
            ' holds; no Permission instance is created here, so dest must come with one.
            .Permission.PcPrint = source.Permission.PcPrint

        End With


        ' The returned object is the one left in the caller's dest variable. LunchTime and
        ' OverTime above are passed as ByRef properties, so Visual Basic writes each helper's
        ' possibly new instance back to the property, and the assignment then stores that same
        ' instance.
        Return dest

    End Function

    ''' <summary>
    ''' V612のWeeklyTimerSettingCollectionをV34のWeeklyTimerSettingCollectionに変換する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                        As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        '--------------------------------------------------------------------
        ' WeeklyTimerSettingList
        '--------------------------------------------------------------------

        Dim i As Integer = 0
        ' A fresh collection is built on every call, and the source collection is only read.
        Dim destList As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Walks the source by index, so entry i of the result matches entry i of the source; a
        ' Nothing list fails on Count.
        For i = 0 To sourceList.Count - 1

            ' A new setting object for each entry keeps the returned entries separate from one
            ' another.
            dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With dest
                ' 有効/無効
                .IsEnable = sourceList.Item(i).IsEnable

                ' Week is copied as-is, with no translation between the two formats.
                .Week = sourceList.Item(i).Week

                Dim ctav As DataObjectV34.Device.Common.CCommonTimeAccessValue
                ' The four time fields are written through whatever .OnTime returns on the new
                ' setting; no OnTime instance is created here, and the source OnTime must exist.
                ctav = .OnTime
                With ctav
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                ctav = Nothing

                Dim ctavOff As DataObjectV34.Device.Common.CCommonTimeAccessValue
                ctavOff = .OffTime
                With ctavOff
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
                ctavOff = Nothing

            End With

            ' Appended in loop order, so the source order is kept.
            destList.Add(dest)

        Next i

        Return destList

    End Function


    ''' <summary>
    ''' V612のWeeklyTimerのLunchTimeをV34のLunchTimeに変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                            As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' ConvertItem passes its existing dest.LunchTime here, so its sub-objects are reused; only
        ' a Nothing destination is replaced by a new instance, which the caller also receives
        ' through ByRef.
        If (dest Is Nothing) Then
            dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        '--------------------------------------------------------------------
        ' LunchTime
        '--------------------------------------------------------------------
        'ランチタイムの有効/無効の設定
        'ランチタイムの開始時刻
        'ランチタイムの終了時刻

        With dest

            ' 有効/無効
            .IsEnable = source.IsEnable

            ' 時刻データの有無を設定
            Dim ctav As DataObjectV34.Device.Common.CCommonTimeAccessValue
            ' Start and end times are copied one field at a time into the OnTime and OffTime
            ' objects dest already holds, so those objects must exist.
            ctav = .OnTime
            With ctav
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            ctav = Nothing

            ' 時刻データの有無を設定
            Dim ctavOff As DataObjectV34.Device.Common.CCommonTimeAccessValue
            ctavOff = .OffTime
            With ctavOff
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
            ctavOff = Nothing

        End With

        Return dest

    End Function

    ''' <summary>
    ''' V612のWeeklyTimerのOverTimeをV34のOverTimeに変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) _
                            As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Same pattern as ConvertLunchTime: a missing destination is created, and an existing one
        ' is updated in place.
        If (dest Is Nothing) Then
            dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        '--------------------------------------------------------------------
        'OverTime
        '--------------------------------------------------------------------

        'オーバータイム処理のために制限されるパスワード利用の有効/無効

        With dest

            ' 有効/無効
            .IsEnable = source.IsEnable

            'オーバータイムのパスワードを設定する
            .Password = source.Password
            ' The password is copied whatever IsPasswordEnable says; neither value is checked
            ' against the other.
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest

    End Function

End Class
End Namespace
