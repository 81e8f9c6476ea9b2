' Converts an administrator's weekly power-timer setting from the V66 data object into the V401
' one, field by field. ConvertItem is the entry point. It fills or creates the destination,
' rebuilds the per-day schedule list through ConvertList, and passes the lunch-time and overtime
' sub-objects to ConvertLunchTime and ConvertOverTime, which also reuse or create their targets.
' No value is transformed; every field that is copied keeps its source value, and the source must
' not be Nothing.
Imports CommonObjectDefine

Namespace V66toV401.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert item to target version V401.
        ''' </summary>
        ''' <param name="source">data of old format.</param>
        ''' <returns>Converted item instance of V401.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When the caller passes Nothing, a new V401 object is created; because dest is ByRef,
            ' it is also handed back through the argument. Otherwise the caller's object is
            ' updated in place and returned.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If


            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a brand-new collection, so any entries already on dest are
                ' discarded rather than merged; an empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The sub-objects already on dest are passed in so they are updated in place when
                ' present. VB writes the possibly new object back to the property after a ByRef
                ' call, and the return value is assigned to the property again here.
                .LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, dest.OverTime)

                ' Permission is not created here: the object dest already holds is updated, and
                ' only FaxPrint and PcPrint are written to it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Convert Weekly Timer Setting to target version V401.
        ''' </summary>
        ''' <param name="sourceList">data of old format.</param>
        ''' <returns>Converted item instance of V401.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' Builds a fresh V401 collection with one new setting per source entry, in source
            ' order, so index n of the result matches index n of the source; an empty source gives
            ' an empty collection.
            Dim dst As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim destItem As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                ' A new item on each pass keeps the entries independent. OnTime and OffTime are
                ' not allocated here; they are filled on the objects the new setting already
                ' holds, copying Enable, GmtDirection, Hour and Minute unchanged.
                destItem = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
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
                dst.Add(destItem)
            Next
            Return dst
        End Function

        ''' <summary>
        ''' Convert Lunch time setting to target version V401.
        ''' </summary>
        ''' <param name="source">data of old format.</param>
        ''' <returns>Converted item instance of V401.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same reuse-or-create contract as ConvertItem; the on and off times are
            ' copied field for field into the sub-objects dest already owns.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Convert Over time setting to target version V401.
        ''' </summary>
        ''' <param name="source">data of old format.</param>
        ''' <returns>Converted item instance of V401.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Copies the enable flag, the password and the password-enable flag unchanged; when a
            ' dest is supplied, any of its members not written here keep their prior values.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime()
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
