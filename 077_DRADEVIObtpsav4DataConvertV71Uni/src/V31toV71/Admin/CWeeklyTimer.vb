' Converts the V31 weekly power timer list, lunch time, power-saving time and print permission
' settings to their V71 forms. ConvertItem fills the top-level object and hands each part to
' ConvertList, ConvertLunchTime or ConvertOverTime. It passes its current lunch time and
' power-saving objects so they are filled in place when present, and assigns the results back.
' Each helper is public and can also be called alone without a destination, in which case it
' returns a new object.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter

Namespace V31toV71.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                       Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            ' 電源ONタイマー
            .IsEnable = source.IsEnable
            ' 電源ONタイマー一覧
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' Both branches replace the destination's list, so any settings held by a reused
                ' destination are discarded. An empty source gives an empty V71 collection rather
                ' than the old list.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' ランチタイム
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            ' 節電時間設定
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' 印刷機能利用許可設定
            With .Permission
                ' Only these two permission values are taken from the source.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ' 電源ONタイマー Weekly Timer Setting
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                      As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' A new V71 setting is created for each source item in source order, so the count and item
        ' positions match the source. An empty source gives an empty collection.
        For i = 0 To sourceList.Count - 1
            Dim setting As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With setting
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' OnTime and OffTime are written on sub-objects of the freshly created setting, so
                ' this relies on its constructor providing them.
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With
            dest.Add(setting)
        Next

        Return dest
    End Function

    ' ランチタイム
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing) As _
                                            DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' When the caller passes an existing object, as ConvertItem does, its fields are
        ' overwritten in place and the same object is returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            ' Enable, GmtDirection, Hour and Minute are copied unchanged for both the on and off
            ' times, with no range check or adjustment here.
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

    ' 節電時間設定
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing) As _
                                           DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        ' A new object is created only when none is supplied.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as is, alongside its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
