' Converts a V521 weekly timer admin setting into its V50 form by copying it field by field.
' ConvertItem is the entry point. It fills or creates the destination, rebuilds the per-day
' setting list through ConvertList, and passes the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime together with the destination's existing sub-objects. Each
' of these helpers creates its target when given Nothing and returns the object it filled. Values
' are carried across unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V521toV50.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing the new object is also written back to
        ''' the caller's variable, and that same object is returned. source and its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission are read without a check, so
        ''' none of them may be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, _
                            ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                'Weekly Timer Setting Convert

                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If


                ' Passing .LunchTime ByRef lets ConvertLunchTime create the sub-object when dest
                ' has none. Assigning the returned object back makes the property hold it in
                ' either case.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into dest's existing Permission object, so that object
                ' must already exist.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest


        End Function

        ''' <summary>
        ''' Builds a fresh V50 collection with one new setting per source entry, in source order, so
        ''' an empty source gives an empty collection. OnTime and OffTime on each new setting are
        ''' written into directly, so the V50 setting must create them itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim CollectionList As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For i = 0 To sourceList.Count - 1
                Dim weekv50 As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With weekv50
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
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
                CollectionList.Add(weekv50)

            Next
            Return CollectionList
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                    ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This uses the same fill-or-create pattern as ConvertItem. The enable flag, GMT
            ' direction, hour and minute of the on and off times are copied one to one.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, _
                    ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The password and both enable flags are copied exactly as they are in the source.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function


    End Class


End Namespace
