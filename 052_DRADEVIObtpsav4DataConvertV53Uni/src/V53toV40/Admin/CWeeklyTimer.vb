' Copies a V53 weekly timer setting into its V40 counterpart, field by field. ConvertItem is the
' entry point. It fills or creates the V40 object, passes the day list to ConvertList, and passes
' the lunch and overtime parts to ConvertLunchTime and ConvertOverTime, storing their results back
' on the same destination. Nested source objects are read without Nothing checks, so the caller
' must supply a fully populated V53 object.
Namespace V53toV40.Admin
    Public Class CWeeklyTimer

#Region "DataConvert"
        ''' <summary>
        ''' Fills dest from source and returns it. Because dest is ByRef, a Nothing passed in is
        ''' replaced by the new object in the caller's variable as well as being returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            If (dest Is Nothing) Then dest = New DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                'IsEnableの設定
                .IsEnable = source.IsEnable

                'WeeklyTimerSettingListの設定
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gets a fresh empty V40 collection. Both branches
                    ' install a new collection, so any timer list already on dest is discarded
                    ' rather than merged.
                    .WeeklyTimerSettingList = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    ' ConvertList builds a new collection holding one V40 entry per source entry,
                    ' in the same order.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                'LunchTimeの設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                'OverTimeの設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the object dest already holds rather than replaced,
                ' so dest.Permission must exist at this point; only FaxPrint and PcPrint carry
                ' over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Walks the source by index from 0 to Count - 1; with Count 0 the loop body never runs and
        ''' an empty collection is returned. Each entry gets its own new CWeeklyTimerSetting, so no
        ''' V40 object is shared between entries.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim objDataObjectV40 As New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim objWeeklyTimerSetting As New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled in place on the new setting, so its
                    ' constructor must already provide both; all four time fields, GmtDirection
                    ' included, are copied unchanged.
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
                objDataObjectV40.Add(objWeeklyTimerSetting)
            Next
            Return objDataObjectV40
        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem: a Nothing dest is created, then
        ''' IsEnable and both time blocks are copied into the OnTime and OffTime objects dest
        ''' already carries.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If (dest Is Nothing) Then dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With dest
                'IsEnableの設定
                .IsEnable = source.IsEnable

                'OnTimeの設定
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                'OffTimeの設定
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
        ''' Copies the three overtime fields, password text included, as they are, and touches no
        ''' other state of dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                'IsEnableの設定
                .IsEnable = source.IsEnable

                'Passwordの設定
                .Password = source.Password

                'IsPasswordEnableの設定
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
