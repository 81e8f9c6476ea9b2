' Copies the weekly timer settings from the V50 model into the V30 model. ConvertItem creates or
' reuses the destination and hands the weekly schedule to ConvertList, the lunch time to
' ConvertLunchTime and the overtime to ConvertOverTime. It then copies the two print permission
' flags itself. ConvertLunchTime and ConvertOverTime, like ConvertItem, create a new destination
' when given Nothing and otherwise fill the one passed.
Namespace V50toV30.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The weekly list is always replaced, never merged. An empty source gives a new
                ' empty collection, and any other source gives a new collection built by
                ' ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's current LunchTime and OverTime are handed in, so existing objects are
                ' updated in place; a new one is made only where the value is Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied to Permission. dest.Permission must already
                ' exist, because it is not created here.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                              As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim Index As Integer = CInt(0)
            Dim sv As V3.DataObjectV30.Device.Common.CCommonTimeAccessValue
            Dim ev As V3.DataObjectV30.Device.Common.CCommonTimeAccessValue

            Dim toList As New V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' This yields one output setting per source entry, in the same order. For example,
            ' three source entries give items 0, 1 and 2 in that order, and a zero-count list runs
            ' no iterations.
            For Index = 0 To sourceList.Count - 1
                Dim Item As New V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                Item.IsEnable = sourceList.Item(Index).IsEnable
                Item.Week = sourceList.Item(Index).Week

                With Item

                    ' OnTime and OffTime are never reassigned on the new item. Their Enable,
                    ' GmtDirection, Hour and Minute are written through sv and ev, which changes
                    ' the item only if CCommonTimeAccessValue is a reference type.
                    sv = .OnTime
                    sv.Enable = sourceList.Item(Index).OnTime.Enable
                    sv.GmtDirection = sourceList.Item(Index).OnTime.GmtDirection
                    sv.Hour = sourceList.Item(Index).OnTime.Hour
                    sv.Minute = sourceList.Item(Index).OnTime.Minute

                    ev = .OffTime
                    ev.Enable = sourceList.Item(Index).OffTime.Enable
                    ev.GmtDirection = sourceList.Item(Index).OffTime.GmtDirection
                    ev.Hour = sourceList.Item(Index).OffTime.Hour
                    ev.Minute = sourceList.Item(Index).OffTime.Minute

                End With
                toList.Add(Item)
            Next

            Return toList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim iv As V3.DataObjectV30.Device.Common.CCommonTimeAccessValue

            If dest Is Nothing Then
                dest = New V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' iv is reused for both times, and the same rule as in ConvertList applies: the
                ' values reach dest only through the object iv refers to.
                iv = .OnTime
                iv.Enable = source.OnTime.Enable
                iv.GmtDirection = source.OnTime.GmtDirection
                iv.Hour = source.OnTime.Hour
                iv.Minute = source.OnTime.Minute

                iv = .OffTime
                iv.Enable = source.OffTime.Enable
                iv.GmtDirection = source.OffTime.GmtDirection
                iv.Hour = source.OffTime.Hour
                iv.Minute = source.OffTime.Minute

            End With

            Return dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest

                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as given, with no check or
                ' transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest
        End Function
    End Class

End Namespace
