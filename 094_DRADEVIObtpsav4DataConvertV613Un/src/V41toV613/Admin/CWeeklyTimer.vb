' Converts a V4.1 weekly-timer admin setting into its V6.13 counterpart by copying values member
' by member. ConvertItem is the entry point. It fills a destination that is either supplied by the
' caller or newly created, builds the per-day list through ConvertList, and hands the lunch-time
' and overtime parts to ConvertLunchTime and ConvertOverTime before copying the permission flags
' itself. ConvertItem and the lunch-time and overtime helpers share one pattern: a Nothing
' destination is replaced by a new object, otherwise the existing one is overwritten, and that
' object is returned. ConvertList instead always builds a fresh collection. Every method is Shared
' and keeps no state between calls.
Option Strict On


Namespace V41toV613.Admin


    ''' <summary>
    ''' Class CWeeklyTimer.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Convert V4.1 Object to V6.13 Object"

        ''' <summary>Convert V4.1 to V6.13 (CWeeklyTimer)</summary>
        ''' <param name="source">A input CWeeklyTimer instance.</param>
        ''' <param name="dest">A output CWeeklyTimer instance.</param>
        ''' <returns>The converted CWeeklyTimer instance.</returns>
        Public Shared Function ConvertItem( _
              ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer _
            , ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A Nothing destination gets a new V6.13 object; because dest is ByRef, the caller's
            ' variable ends up pointing at that same object, which is also the return value.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest

                .IsEnable = source.IsEnable

                ' Both branches give dest a brand-new collection, so any entries already in dest's
                ' list are dropped rather than merged. The source list must not be Nothing, since
                ' its Count is read directly.
                If Not source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                Else
                    .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                End If

                ' Passing dest's current LunchTime lets the helper update it in place when it
                ' exists; when it is Nothing the helper builds one and this assignment stores it.
                ' OverTime below follows the same rule.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied, onto the Permission object dest already
                ' holds; no Permission object is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function


#Region "Convert V4.1 Object to V6.13 Object 非公開メソッド"

        ''' <summary>Convert V4.1 to V6.13 (CWeeklyTimerSettingCollection)</summary>
        ''' <param name="sourceList">A input CWeeklyTimerSettingCollection instance.</param>
        ''' <returns>The converted CWeeklyTimerSettingCollection instance.</returns>
        Public Shared Function ConvertList( _
              ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Int32 = 0
            Dim destList As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The result is a new collection on every call, unrelated to any list the destination
            ' held before.
            destList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' With an empty source the loop body never runs and an empty collection is returned;
            ' otherwise one new item is added per source entry, in source order.
            For i = 0 To sourceList.Count - 1
                ' Each V6.13 item is filled member by member, including the OnTime and OffTime
                ' sub-objects it exposes, so nothing from the V4.1 item is shared with the result.
                Dim destItem As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                destItem.IsEnable = sourceList(i).IsEnable
                destItem.Week = sourceList(i).Week
                With destItem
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
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Copies the lunch-time enable flag and both on and off times (enable, GMT direction,
        ''' hour, minute), creating dest when Nothing; hours and minutes pass through unchanged with
        ''' no range check.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
              ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            , ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                .OnTime.Enable = source.OnTime.Enable
                .OnTime.GmtDirection = source.OnTime.GmtDirection
                .OnTime.Hour = source.OnTime.Hour
                .OnTime.Minute = source.OnTime.Minute
                .OffTime.Enable = source.OffTime.Enable
                .OffTime.GmtDirection = source.OffTime.GmtDirection
                .OffTime.Hour = source.OffTime.Hour
                .OffTime.Minute = source.OffTime.Minute
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies only the enable flag, the password string and the password-enable flag; when an
        ''' existing dest is passed, its other members keep their values.
        ''' </summary>
        Public Shared Function ConvertOverTime( _
              ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime _
            , ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest

                .IsEnable = source.IsEnable

                .Password = source.Password

                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function

#End Region

#End Region

    End Class

End Namespace
