' Converts V23 weekly timer settings into V20 ones. ConvertItem copies the top-level switch and
' the permissions and rebuilds the weekly setting list through ConvertList. It fills the
' lunch-time and overtime parts through ConvertLunchTime and ConvertOverTime, which, like
' ConvertItem, create their target when it is Nothing and otherwise update it in place. Each on
' and off time carries over its enable flag, GMT direction, hour and minute, with no range checks
' on the values.
Namespace V23toV20.Admin

    ''' <summary>
    ''' Weekly Timer V23toV20移行クラス
    ''' </summary>
    ''' <remarks>
    ''' Weekly Timer オブジェクトデータの移行を行う。
    ''' </remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Weekly Timer移行
        ''' </summary>
        ''' <param name="objV23WeeklyTimer">V23 Weekly Timer</param>
        ''' <param name="objV20WeeklyTimer">V20 Weekly Timer</param>
        Public Overloads Shared Function ConvertItem _
             (ByVal objV23WeeklyTimer As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
              , ByRef objV20WeeklyTimer As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
              As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because the target is ByRef, a Nothing argument is replaced in the caller by the new
            ' object, which is also returned.
            If objV20WeeklyTimer Is Nothing Then objV20WeeklyTimer = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            With objV20WeeklyTimer

                .IsEnable = objV23WeeklyTimer.IsEnable

                ' WeeklyTimerSettingList
                If objV23WeeklyTimer.WeeklyTimerSettingList.Count = 0 Then
                    ' The setting list is always replaced, never merged. An empty source gives a
                    ' new empty collection, the same result ConvertList would give, since its loop
                    ' would run zero times.
                    .WeeklyTimerSettingList = New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' A non-empty source is rebuilt item by item, so any settings the V20 target
                    ' held before are discarded.
                    .WeeklyTimerSettingList = ConvertList(objV23WeeklyTimer.WeeklyTimerSettingList)
                End If

                ' The current sub-objects are passed in so they are reused when present. Assigning
                ' the results back also stores a newly created object when that part of the target
                ' was Nothing.
                .LunchTime = ConvertLunchTime(objV23WeeklyTimer.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(objV23WeeklyTimer.OverTime, .OverTime)

                ' Permission
                With .Permission
                    ' Only the fax-print and PC-print permissions are copied.
                    .FaxPrint = objV23WeeklyTimer.Permission.FaxPrint
                    .PcPrint = objV23WeeklyTimer.Permission.PcPrint
                End With
            End With

            Return objV20WeeklyTimer

        End Function

        ''' <summary>
        ''' 利用時間帯リスト移行
        ''' </summary>
        ''' <param name="objV23WeeklyTimerSettingCollection">設定元処理対象リスト</param>
        Public Overloads Shared Function ConvertList _
             (ByVal objV23WeeklyTimerSettingCollection As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
             As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a new collection in source order with one fresh V20 setting per V23 item. For
            ' example, three V23 entries give three V20 settings at indices 0 to 2, in the same
            ' order.
            Dim objV20WeeklyTimerSettingCollection As New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objV20WeeklyTimerSetting As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim intCount As Integer = 0

            For intCount = 0 To objV23WeeklyTimerSettingCollection.Count - 1
                ' A new object on each pass keeps every added setting independent of the others.
                objV20WeeklyTimerSetting = New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With objV20WeeklyTimerSetting
                    .IsEnable = objV23WeeklyTimerSettingCollection(intCount).IsEnable
                    ' Week is copied as it is, so each setting keeps the same day value as its
                    ' source.
                    .Week = objV23WeeklyTimerSettingCollection(intCount).Week

                    ' OnTime
                    With .OnTime
                        .Enable = objV23WeeklyTimerSettingCollection(intCount).OnTime.Enable
                        .GmtDirection = objV23WeeklyTimerSettingCollection(intCount).OnTime.GmtDirection
                        .Hour = objV23WeeklyTimerSettingCollection(intCount).OnTime.Hour
                        .Minute = objV23WeeklyTimerSettingCollection(intCount).OnTime.Minute
                    End With

                    ' OffTime
                    With .OffTime
                        .Enable = objV23WeeklyTimerSettingCollection(intCount).OffTime.Enable
                        .GmtDirection = objV23WeeklyTimerSettingCollection(intCount).OffTime.GmtDirection
                        .Hour = objV23WeeklyTimerSettingCollection(intCount).OffTime.Hour
                        .Minute = objV23WeeklyTimerSettingCollection(intCount).OffTime.Minute
                    End With
                End With

                objV20WeeklyTimerSettingCollection.Add(objV20WeeklyTimerSetting)
            Next intCount

            Return (objV20WeeklyTimerSettingCollection)

        End Function

        ''' <summary>
        ''' LunchTime移行
        ''' </summary>
        ''' <param name="objV23LunchTime"></param>
        ''' <param name="objV20LunchTime"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime _
             (ByVal objV23LunchTime As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
              , ByRef objV20LunchTime As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
              As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' All of the lunch-time values are overwritten on the target: the enable switch plus
            ' the on and off times.
            If objV20LunchTime Is Nothing Then objV20LunchTime = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With objV20LunchTime

                .IsEnable = objV23LunchTime.IsEnable

                ' OnTime
                With .OnTime
                    .Enable = objV23LunchTime.OnTime.Enable
                    .GmtDirection = objV23LunchTime.OnTime.GmtDirection
                    .Hour = objV23LunchTime.OnTime.Hour
                    .Minute = objV23LunchTime.OnTime.Minute
                End With

                ' OffTime
                With .OffTime
                    .Enable = objV23LunchTime.OffTime.Enable
                    .GmtDirection = objV23LunchTime.OffTime.GmtDirection
                    .Hour = objV23LunchTime.OffTime.Hour
                    .Minute = objV23LunchTime.OffTime.Minute
                End With

            End With

            Return objV20LunchTime

        End Function

        ''' <summary>
        ''' OverTime移行
        ''' </summary>
        ''' <param name="objV23OverTime"></param>
        ''' <param name="objV20OverTime"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime _
             (ByVal objV23OverTime As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
              , ByRef objV20OverTime As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
              As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The overtime password is copied as stored, together with its two enable flags, with
            ' no transformation.
            If objV20OverTime Is Nothing Then objV20OverTime = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            With objV20OverTime

                .IsEnable = objV23OverTime.IsEnable
                .Password = objV23OverTime.Password
                .IsPasswordEnable = objV23OverTime.IsPasswordEnable

            End With

            Return objV20OverTime

        End Function

    End Class

End Namespace
