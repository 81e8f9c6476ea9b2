' Copies a weekly on/off timer configuration from the V511s device data model into the V72 model.
' ConvertItem is the entry point. It fills either a caller-supplied V72 object or a freshly
' created one, hands the per-day schedule list to ConvertList, and hands the lunch-break and
' overtime blocks to ConvertLunchTime and ConvertOverTime. It then copies the print permission
' flags. Hours, minutes, GMT directions and flags are copied one to one, with no range checks or
' unit changes.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Admin
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV72.Admin

    ''' <summary>
    ''' 週間予約設定クラス変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間予約設定変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertItem(ByVal source As V511s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V72.Device.AdminSetting.Permanent.CWeeklyTimer) As V72.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When the caller passes Nothing, a new V72 object is created. Because dest is ByRef,
            ' the caller's variable also ends up pointing at that object, which is the same
            ' reference that is returned.
            If dest Is Nothing Then
                dest = New V72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The dest list is always replaced and never merged with what it held before. An
                ' empty source gets a new empty V72 collection, and any other source is rebuilt
                ' entry by entry by ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The LunchTime and OverTime objects that dest already holds are passed as the
                ' ByRef targets, so they are updated in place. VB writes the ByRef result back to
                ' the property after the call, which also covers a property that was Nothing and
                ' got a new object.
                .LunchTime = Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission itself is not replaced; only its FaxPrint and PcPrint flags are
                ' overwritten on the object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' 週間予約設定変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertList(ByVal sourceList As V511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim lp As Integer = 0
            Dim destList As New V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            ' Entries are visited and appended in index order, so position i in the result matches
            ' position i in the source. A Count of 0 skips the loop and returns an empty
            ' collection.
            For lp = 0 To sourceList.Count - 1
                ' Each entry gets its own new V72 object, so the result shares no setting objects
                ' with the source list.
                Dim obj As New V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                obj.IsEnable = sourceList.Item(lp).IsEnable
                obj.Week = sourceList.Item(lp).Week
                With obj
                    ' OnTime and OffTime are filled field by field on the objects the new setting
                    ' already exposes, rather than being assigned from the source.
                    With .OnTime
                        .Enable = sourceList.Item(lp).OnTime.Enable
                        .GmtDirection = sourceList.Item(lp).OnTime.GmtDirection
                        .Hour = sourceList.Item(lp).OnTime.Hour
                        .Minute = sourceList.Item(lp).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(lp).OffTime.Enable
                        .GmtDirection = sourceList.Item(lp).OffTime.GmtDirection
                        .Hour = sourceList.Item(lp).OffTime.Hour
                        .Minute = sourceList.Item(lp).OffTime.Minute
                    End With
                End With

                destList.Add(obj)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 昼休み設定変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertLunchTime(ByVal source As V511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New V72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' 残業設定変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertOverTime(ByVal source As V511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V72.Device.AdminSetting.Permanent.Parameter.COverTime) As V72.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New V72.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The password is copied unchanged together with the flag that says whether it is in
            ' use; nothing here checks one against the other.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
