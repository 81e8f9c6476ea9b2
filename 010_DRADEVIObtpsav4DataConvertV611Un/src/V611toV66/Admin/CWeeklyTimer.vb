' Converts a V611 weekly timer admin setting into its V66 counterpart by copying values field by
' field. ConvertItem is the entry point. It fills or creates the destination, rebuilds the per-day
' setting list through ConvertList, and hands the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two follow the same fill-or-create pattern on the destination's existing
' sub-objects. No value is translated: each V611 field is assigned to the V66 field of the same
' name.
Option Strict On
Option Explicit On

Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V611toV66.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert V611 to V66 CWeeklyTimer
        ''' </summary>
        ''' <param name="source">V611 CWeeklyTimer</param>
        ''' <param name="dest">V66 CWeeklyTimer</param>
        ''' <returns>V66 CWeeklyTimer</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V66.Device.AdminSetting.Permanent.CWeeklyTimer) As V66.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable and then returned. A dest that is not Nothing is updated in
            ' place, keeping any values this method does not set.
            If dest Is Nothing Then dest = New V66.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                '-----------------------
                '   CWeeklyTimerSetting
                '-----------------------
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list still gets a fresh empty V66 collection, so the
                    ' destination never keeps the list it held before the call.
                    .WeeklyTimerSettingList = New V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If


                '-----------------------
                '   LunchTime
                '-----------------------
                .LunchTime = V611toV66.Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)


                '-----------------------
                '   OverTime
                '-----------------------
                .OverTime = V611toV66.Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                '-----------------------
                '   Permission
                '-----------------------
                With .Permission
                    ' Permission is not created here, so this step relies on dest already holding
                    ' a Permission object; only the fax and PC print flags are copied into it.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert CWeeklyTimerSettingList
        ''' </summary>
        ''' <param name="sourceList">V611 CWeeklyTimerSettingCollection</param>
        Public Shared Function ConvertList(ByVal sourceList As V611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            ' Builds a new V66 collection with one new setting per source entry, in source order.
            ' For example, a source with three entries yields three new items at indexes 0 to 2.
            ' An empty source gives an empty collection because the loop then runs from 0 to -1.
            ConvertList = New V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For i = 0 To sourceList.Count - 1
                Dim oWeeklyTimerSetting As New V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With oWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are filled in place on the new setting, so its
                    ' constructor must supply them. Hour, minute and GMT direction are copied
                    ' without any range check.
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
                ConvertList.Add(oWeeklyTimerSetting)
            Next

        End Function


        ''' <summary>
        ''' Convert V611 to V66 CLunchTime
        ''' </summary>
        ''' <param name="source">V611 CLunchTime</param>
        ''' <param name="dest">V66 CLunchTime</param>
        ''' <returns>V66 CLunchTime</returns>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As V611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V66.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'ItemNullCheck
            If dest Is Nothing Then dest = New V66.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same fill-or-create pattern as ConvertItem: the caller passes its current LunchTime,
            ' so an existing object is updated rather than replaced.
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
        ''' Convert V611 to V66 COverTime
        ''' </summary>
        ''' <param name="source">V611 COverTime</param>
        ''' <param name="dest">V66 COverTime</param>
        ''' <returns>V66 COverTime</returns>
        Public Overloads Shared Function ConvertOverTime(ByVal source As V611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V66.Device.AdminSetting.Permanent.Parameter.COverTime) As V66.Device.AdminSetting.Permanent.Parameter.COverTime

            'ItemNullCheck
            If dest Is Nothing Then dest = New V66.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The overtime password and its enable flag are copied as they are, with no encoding
            ' or check.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
