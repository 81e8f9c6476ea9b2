' Converts the weekly timer admin setting from the V64 data object model to the V40 model by
' copying it field by field. ConvertItem is the entry point. It fills or creates the V40 object,
' then hands the weekly setting list to ConvertList and the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime. Each of those creates its destination only when the caller
' passes Nothing. No state is kept between calls, and every source object and its nested parts are
' read directly, so they must all be non-null.
Namespace V64toV40.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Returns the filled V40 object; because dest is ByRef, a caller that passes Nothing also
        ''' gets the newly created object back in its own variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list yields a fresh empty V40 collection instead of calling
                ' ConvertList, so any list already on dest is replaced in both branches.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The LunchTime and OverTime objects already on dest are passed in so they are
                ' filled in place when present, and the return value is assigned back so a newly
                ' created one is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here; only its two print flags are written into the
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V40 collection with one setting per source item, in the same index order;
        ''' for example, three source items give entries 0, 1 and 2 in the result, and an empty
        ''' source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
            DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iCounter As Integer = 0
            Dim Setting As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            Dim returnList As New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For iCounter = 0 To sourceList.Count - 1
                ' A new setting is made for each item, so entries in the returned list never share
                ' an object; its OnTime and OffTime children are the ones the new setting already
                ' holds.
                Setting = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With Setting
                    .IsEnable = sourceList.Item(iCounter).IsEnable
                    .Week = sourceList.Item(iCounter).Week
                    With .OnTime
                        .Enable = sourceList.Item(iCounter).OnTime.Enable
                        .GmtDirection = sourceList.Item(iCounter).OnTime.GmtDirection
                        .Hour = sourceList.Item(iCounter).OnTime.Hour
                        .Minute = sourceList.Item(iCounter).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(iCounter).OffTime.Enable
                        .GmtDirection = sourceList.Item(iCounter).OffTime.GmtDirection
                        .Hour = sourceList.Item(iCounter).OffTime.Hour
                        .Minute = sourceList.Item(iCounter).OffTime.Minute
                    End With
                End With

                returnList.Add(Setting)

            Next

            Return returnList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same create-if-Nothing pattern as ConvertItem; the on and off times are copied field
            ' by field, including the GMT direction.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged alongside its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function


    End Class

End Namespace
