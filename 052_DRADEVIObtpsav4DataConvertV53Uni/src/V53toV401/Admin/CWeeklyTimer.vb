' Converts a v53 weekly timer setting into its v401 form by copying values field by field.
' ConvertItem is the entry point: it copies the top-level flag, rebuilds the per-day schedule
' through ConvertList, and hands the lunch-time and over-time parts to ConvertLunchTime and
' ConvertOverTime. For those two parts it passes the v401 object's own sub-objects, so existing
' ones are filled in place. Each converter creates its target only when given Nothing, so a caller
' can supply a prepared v401 object or let the converters allocate one. Times, flags and passwords
' pass through unchanged, with no conversion or validation.
Namespace V53toV401.Admin
    Public Class CWeeklyTimer

#Region "Method"
        ''' <summary>
        '''  convert CWeeklyTimer from v53 to v401
        ''' </summary>
        ''' <param name="source">object v53</param>
        ''' <param name="dest">object v401</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a Nothing argument is replaced here, and the caller's own
            ' variable then points at the new object as well as the returned one.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' The lunch-time and over-time sub-objects of dest are passed ByRef to their
            ' converters. VB copies a ByRef property argument back after the call, and the return
            ' value is assigned again, so an existing sub-object is updated in place and a missing
            ' one is created.
            With dest
                '［値設定］i.IsEnable ver53.IsEnable
                .IsEnable = source.IsEnable
                ' Count is read with no null check, so source.WeeklyTimerSettingList must exist.
                ' An empty list yields a fresh empty v401 collection, which is the same result
                ' ConvertList gives for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches assign a new collection, so any schedule entries already on
                    ' dest are discarded rather than merged.
                    .WeeklyTimerSettingList = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    '［コレクション操作］ii.WeeklyTimer ver53.WeeklyTimer
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '-----------------------------------------------------------------------------------------------------------------
                '［呼び出し］iii.LunchTime ver53.LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                '-----------------------------------------------------------------------------------------------------------------
                '［呼び出し］iv.OverTime ver53.OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '-----------------------------------------------------------------------------------------------------------------
            End With

            ' dest.Permission is not created here, so the v401 object must already hold a
            ' Permission instance. Only FaxPrint and PcPrint are copied from the source.
            With dest.Permission
                '［条件分岐］v.Permission Pc/Fax/WebPrint - Print
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
            ' This is the same instance left in the ByRef dest, so callers may use either one.
            Return dest
        End Function

        ''' <summary>
        ''' convert WeeklyTimer from v53 to v401
        ''' </summary>
        ''' <param name="sourceList">object v53</param>
        ''' <returns>object v401</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                            As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' destList starts empty and receives one newly built item per source entry.
            Dim destList As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' For a zero-count list the range 0 To -1 runs no iterations and an empty collection
            ' is returned. Otherwise entry i of the source becomes entry i of the result; for
            ' example, three source days give three v401 items in the same order.
            For i = 0 To sourceList.Count - 1
                ' A fresh item is built on each pass, so no two list entries share an object. Its
                ' OnTime and OffTime sub-objects are used directly and must already exist on a
                ' newly constructed item.
                destItem = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    '［コレクション操作］i.IsEnable ver53.WeeklyTimer.IsEnable
                    .IsEnable = sourceList.Item(i).IsEnable

                    '［値設定］ii.Week ver53.WeeklyTimer.Week
                    .Week = sourceList.Item(i).Week

                    '［条件分岐］iii.OnTime
                    With .OnTime
                        ' Enable, GmtDirection, Hour and Minute are copied verbatim, with no range
                        ' check or time-zone adjustment, so a source on-time of 7:30 stays 7:30.
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With

                    '［条件分岐］iv.OffTime
                    With .OffTime
                        ' The off time is copied the same way as the on time, and nothing checks
                        ' that it falls after the on time.
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                ' Add appends each item, so the source order is kept.
                destList.Add(destItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' convert LunchTime from v53 to v401
        ''' </summary>
        ''' <param name="source">object v53</param>
        ''' <param name="dest">object v401</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This uses the same ByRef pattern as ConvertItem. When called from there, dest is the
            ' v401 object's current LunchTime, which is reused if present and created only when it
            ' is Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                '［値設定］i.IsEnable ver53.LunchTime.IsEnable
                .IsEnable = source.IsEnable

                '［条件分岐］ii. OnTime
                With .OnTime
                    ' The lunch on and off times are copied field by field without validation. The
                    ' OnTime and OffTime sub-objects of dest are expected to exist already.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                '［条件分岐］iii. OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            ' The returned object is the one also written back through the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        '''  convert OverTime from v53 to v401
        ''' </summary>
        ''' <param name="source">object v53</param>
        ''' <param name="dest">object v401</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

            ' As with the lunch time, an existing OverTime is overwritten in place and a new one
            ' is created only when none is given.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The password and its enable flag are copied unchanged; no encoding or check is
            ' applied.
            With dest
                '［値設定］i.IsEnable ver53.OverTime.IsEnable
                .IsEnable = source.IsEnable

                '［値設定］ii.Password ver53.OverTime.Password
                .Password = source.Password

                '［値設定］iii.IsPasswordEnable ver53.OverTime.IsPasswordEnable
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
