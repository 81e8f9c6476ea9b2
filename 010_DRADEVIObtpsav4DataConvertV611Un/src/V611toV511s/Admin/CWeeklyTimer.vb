' Converts a device's weekly power-timer settings from the V611 object model into the V511s model
' (the KSS alias). ConvertItem fills a destination object, creating it when the caller passes
' Nothing. It builds the timer list through ConvertList and hands the lunch-time and over-time
' parts to ConvertLunchTime and ConvertOverTime. Those two helpers get the destination's own
' sub-objects, so they update them in place. Apart from the list, every part keeps the
' destination's existing object and overwrites only the fields it copies, so values the converters
' never touch survive from whatever the caller passed in.
Imports KSS = DRADEVIO.bt.psa.v4.DataObjectV511s


Namespace V611toV511s.Admin

    ''' <summary>
    ''' 時間設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimerクラスの変換
        ''' </summary>
        ''' <param name="source">元となるCWeeklyTimerのインスタンス</param>
        ''' <param name="dest">変換されたCWeeklyTimerのインスタンス</param>
        ''' <returns>値が設定された呼出し元のインスタンスを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As KSS.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As KSS.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, the instance created here also replaces the caller's Nothing
            ' variable, so the caller and the return value refer to the same object.
            If (Nothing Is dest) Then
                dest = New KSS.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                ' The enable flag is copied directly. The list below is then replaced wholesale,
                ' so the destination's previous timer entries are always discarded.
                .IsEnable = source.IsEnable
                'EWB-397 2014/07/11 Add S
                If (0 = source.WeeklyTimerSettingList.Count) Then
                    ' When the source has no entries, the destination gets a new empty collection
                    ' instead of keeping its old one. Either way, the list ends up with exactly as
                    ' many entries as the source.
                    .WeeklyTimerSettingList = New KSS.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    'EWB-397 2014/07/11 Add E
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                    'EWB-397 2014/07/11 Add S
                End If
                'EWB-397 2014/07/11 Add E
                'EWB-452 2014/07/24 Mod S
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' As on the lunch-time line just above, the destination's current sub-object is
                ' passed in and the result is assigned back. The helper creates a new object only
                ' when that slot is Nothing, and otherwise fills and returns the same instance.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'EWB-452 2014/07/24 Mod E
                'パーミッションは、PRINTC、FACSのみをコンバートする(それ以外の項目については元の値を使用する)
                With .Permission
                    ' When dest was created at the top of this method, the untouched permission
                    ' members are simply that new object's initial values. This also assumes the
                    ' destination's Permission object already exists.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            ' The return value is the same object that dest now refers to, whether it was supplied
            ' or created here.
            Return dest

        End Function

        ''' <summary>
        ''' ＣWeeklyTimer配下のリスト項目をコピー
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As KSS.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a fresh V511s collection with one new setting per source entry, copied field
            ' by field, so no source object is shared with the result.
            Dim i As Integer = 0
            Dim list As New KSS.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim sTimerItem As KSS.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Entries are added in source index order. An empty source makes the loop run zero
            ' times and returns an empty collection. A Nothing source would fail on Count.
            For i = 0 To sourceList.Count - 1
                'リストアイテムの初期化
                sTimerItem = New KSS.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                'リストアイテムマッピング
                With sTimerItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    '時間
                    With .OnTime
                        ' The on and off times each copy the same four fields: enable flag, GMT
                        ' direction, hour and minute.
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    '時間
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                '戻り値に追加
                list.Add(sTimerItem)
            Next
            ' The caller assigns this new collection over the destination's list.
            Return list
        End Function

        ''' <summary>
        ''' 消費電力制御設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As KSS.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                              As KSS.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same create-if-Nothing pattern as ConvertItem. When the caller passes an existing
            ' object, it is filled in place and returned.
            If (Nothing Is dest) Then
                dest = New KSS.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                ' Only the enable flag and the two time blocks are copied. Anything else on an
                ' existing destination object keeps its value.
                .IsEnable = source.IsEnable
                '時間
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                '時間
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            ' The same instance is returned, so the caller's reassignment leaves the reference
            ' unchanged when dest was supplied.
            Return dest
        End Function

        ''' <summary>
        ''' 夜間制御設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As KSS.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As KSS.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The night-control block copies just the enable flag, the password and the
            ' password-enable flag, so dest must be prepared the same way as in ConvertLunchTime.
            If (Nothing Is dest) Then
                dest = New KSS.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            ' Returns the filled destination, either the caller's instance or the one created
            ' above.
            Return dest
        End Function


    End Class

End Namespace
