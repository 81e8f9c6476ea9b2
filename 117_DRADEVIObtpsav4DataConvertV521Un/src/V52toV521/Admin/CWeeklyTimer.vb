' Converts a V52 weekly timer admin setting into its V521 counterpart by copying it field by
' field. ConvertItem is the entry point: it fills the caller's destination, hands the setting list
' to ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime create a new V521 object when
' given Nothing and return the object they filled. ConvertList always builds a fresh collection
' from its source list.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent

Namespace V52toV521.Admin
    Public Class CWeeklyTimer

        '<!-- Start 2012/09/07 -->
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As _
                                            DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the newly created object also
            ' reaches the caller's own variable, not only the return value.
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest

                .IsEnable = source.IsEnable
                '2012/09/07 Start
                'If the list is empty, create an empty list of V521.
                'Otherwise, convert each setting of the list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '2012/09/07 End

                .LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, dest.OverTime)

                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function
        '<!-- End 2012/09/07 -->

        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim destList As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' With an empty source list the loop body never runs. A list of three settings yields
            ' three new V521 settings at indexes 0, 1 and 2, in source order.
            For i = 0 To sourceList.Count - 1
                ' A fresh setting on each pass keeps the added items independent; reusing one
                ' object would leave every entry in destList pointing to the same instance.
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest

                    .IsEnable = sourceList.Item(i).IsEnable

                    .Week = sourceList.Item(i).Week


                    ' Values are copied into the new setting's own OnTime object one member at a
                    ' time, so the source time object itself is never shared with the result.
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

                ' Adding inside the loop keeps the destination order equal to the source order, so
                ' item i of the result matches item i of the source.
                destList.Add(dest)
                '<!-- Start 2012/09/07 -->
            Next
            Return destList
            '<!-- End 2012/09/07 -->

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The overtime password and its enable flag are carried across unchanged, with no
                ' transformation between versions.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function


    End Class
End Namespace
