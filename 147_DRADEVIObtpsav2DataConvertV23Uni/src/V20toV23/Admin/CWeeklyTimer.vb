' Copies a V20 weekly timer setting into the V23 data object model, field by field. ConvertItem is
' the entry point: it fills or creates the V23 timer, then passes the schedule list to ConvertList
' and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Each ByRef converter
' creates its target when it is Nothing, writes into it, and returns that same instance, so a
' caller can keep its own variable or use the return value. All methods are Shared and keep no
' state between calls.
Namespace V20toV23.Admin
''' <summary>
''' 管理者設定ー永続ヒューズー週単位のスケジュール
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' V20からV23へ変換する
    ''' </summary>
    ''' <param name="objV20WeeklyTimer">V20オブジェクト</param>
    ''' <param name="objV23WeeklyTimer">V23オブジェクト</param>
    ''' <returns>変換後のV23オブジェクト</returns>
    Public Overloads Shared Function ConvertItem(ByVal objV20WeeklyTimer As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                   ByRef objV23WeeklyTimer As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                   As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The target is ByRef, so when the caller passes Nothing, the new instance created here
        ' also lands in the caller's variable as well as in the return value.
        If (objV23WeeklyTimer Is Nothing) Then
            objV23WeeklyTimer = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With objV23WeeklyTimer
            .IsEnable = objV20WeeklyTimer.IsEnable
            ' The schedule list is always replaced, never merged: an empty V20 list gives a fresh
            ' empty collection and otherwise ConvertList builds a new one, so any entries already
            ' on the V23 target are dropped.
            If objV20WeeklyTimer.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(objV20WeeklyTimer.WeeklyTimerSettingList)
            End If
            ' Passing the V23 property to a ByRef parameter makes VB read it, let the converter
            ' fill or create it, and write it back; the return value is then assigned again, so a
            ' Nothing LunchTime on the target ends up as a new filled object.
            .LunchTime = ConvertLunchTime(objV20WeeklyTimer.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(objV20WeeklyTimer.OverTime, .OverTime)
            ' Unlike the parts above, Permission is written into and never created here, so the
            ' V23 timer must already carry a Permission instance; only the fax and PC print
            ' permissions are copied.
            With .Permission
                .FaxPrint = objV20WeeklyTimer.Permission.FaxPrint
                .PcPrint = objV20WeeklyTimer.Permission.PcPrint
            End With
            
        End With

        Return objV23WeeklyTimer
    End Function

    ''' <summary>
    ''' 1コマ分の時間範囲
    ''' </summary>
    ''' <param name="objV20WeeklyTimerSettingCollection">V20オブジェクト</param>
    ''' <returns>変換後のV23オブジェクト</returns>
    Public Overloads Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                               As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer
        Dim objV23WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
        Dim objV23WeeklyTimerSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
        i = 0
        ' A new collection is built on every call, so the result shares no entries with an
        ' existing V23 object; with a V20 count of 0 the loop runs from 0 to -1, no times, and the
        ' empty collection is returned.
        objV23WeeklyTimerSettingCollection = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        For i = 0 To objV20WeeklyTimerSettingCollection.Count - 1
            ' One new V23 setting is made per V20 entry and added in the same index order; for
            ' example, three V20 entries become settings 0, 1 and 2 in that order.
            objV23WeeklyTimerSetting = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With objV23WeeklyTimerSetting
                .IsEnable = objV20WeeklyTimerSettingCollection(i).IsEnable
                .Week = objV20WeeklyTimerSettingCollection(i).Week
                ' OnTime and OffTime are filled in place on the new setting, so they depend on the
                ' V23 setting's constructor having created them.
                With .OnTime
                    .Enable = objV20WeeklyTimerSettingCollection(i).OnTime.Enable
                    .GmtDirection = objV20WeeklyTimerSettingCollection(i).OnTime.GmtDirection
                    .Hour = objV20WeeklyTimerSettingCollection(i).OnTime.Hour
                    .Minute = objV20WeeklyTimerSettingCollection(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = objV20WeeklyTimerSettingCollection(i).OffTime.Enable
                    .GmtDirection = objV20WeeklyTimerSettingCollection(i).OffTime.GmtDirection
                    .Hour = objV20WeeklyTimerSettingCollection(i).OffTime.Hour
                    .Minute = objV20WeeklyTimerSettingCollection(i).OffTime.Minute
                End With
            End With
            objV23WeeklyTimerSettingCollection.Add(objV23WeeklyTimerSetting)
        Next

        Return objV23WeeklyTimerSettingCollection
    End Function


    ''' <summary>
    ''' 昼休み設定
    ''' </summary>
    ''' <param name="objV20LunchTime">V20オブジェクト</param>
    ''' <param name="objV23LunchTime">V23オブジェクト</param>
    ''' <returns>変換後のV23オブジェクト</returns>
    Public Overloads Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                   ByRef objV23LunchTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                   As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' This has the same create-if-Nothing contract as ConvertItem; the on and off times are
        ' then copied field by field into the sub-objects already on the target.
        If (objV23LunchTime Is Nothing) Then
            objV23LunchTime = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With objV23LunchTime
            .IsEnable = objV20LunchTime.IsEnable
            With .OnTime
                .Enable = objV20LunchTime.OnTime.Enable
                .GmtDirection = objV20LunchTime.OnTime.GmtDirection
                .Hour = objV20LunchTime.OnTime.Hour
                .Minute = objV20LunchTime.OnTime.Minute
            End With
            With .OffTime
                .Enable = objV20LunchTime.OffTime.Enable
                .GmtDirection = objV20LunchTime.OffTime.GmtDirection
                .Hour = objV20LunchTime.OffTime.Hour
                .Minute = objV20LunchTime.OffTime.Minute
            End With
        End With

        Return objV23LunchTime
    End Function

    ''' <summary>
    ''' 残業設定
    ''' </summary>
    ''' <param name="objV20OverTime">V20オブジェクト</param>
    ''' <param name="objV23OverTime">V23オブジェクト</param>
    ''' <returns>変換後のV23オブジェクト</returns>
    Public Overloads Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                   ByRef objV23OverTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                   As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

        If (objV23OverTime Is Nothing) Then
            objV23OverTime = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' The password and its enable flag are copied as they are, with no conversion.
        With objV23OverTime
            .IsEnable = objV20OverTime.IsEnable
            .Password = objV20OverTime.Password
            .IsPasswordEnable = objV20OverTime.IsPasswordEnable
        End With

        Return objV23OverTime
    End Function

End Class
End Namespace
