' Copies a V53 weekly-timer admin setting into the V401 object model, field by field. ConvertItem
' is the entry point: it fills the top-level timer itself and hands the day list to ConvertList
' and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. Each method with a
' ByRef dest creates the destination only when the caller passes Nothing, and otherwise updates
' the given object in place. It returns that object either way, so any field these methods do not
' set keeps whatever the destination already held.
Namespace V53toV401.Admin
    Public Class CWeeklyTimer

#Region "ConvertItem"
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The list is always replaced, never merged. An empty source yields a new empty
                ' V401 collection, which is also what ConvertList would return for zero items. The
                ' source list must not be Nothing, because its Count is read here.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing nested LunchTime and OverTime objects are passed in to be updated.
                ' Assigning the return value back keeps the object that ConvertLunchTime or
                ' ConvertOverTime created when dest held none.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' No Permission object is created here, so dest must already hold one; only the
                ' two print permissions are copied into it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
#End Region

#Region "ConvertList"
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCnt As Integer = 0
            Dim destList As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim work As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Every destination entry is built as a new object in source index order, so a
            ' three-item source gives a three-item V401 list with matching positions, and no entry
            ' is shared with the source.
            For intCnt = 0 To sourceList.Count - 1
                work = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With work
                    .IsEnable = sourceList(intCnt).IsEnable
                    .Week = sourceList(intCnt).Week
                    With .OnTime
                        .Enable = sourceList(intCnt).OnTime.Enable
                        .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                        .Hour = sourceList(intCnt).OnTime.Hour
                        .Minute = sourceList(intCnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(intCnt).OffTime.Enable
                        .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                        .Hour = sourceList(intCnt).OffTime.Hour
                        .Minute = sourceList(intCnt).OffTime.Minute
                    End With
                End With
                destList.Add(work)
            Next

            Return destList
        End Function
#End Region

#Region "ConvertLunchTime"
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
#End Region

#Region "ConvertOverTime"
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password value is assigned straight across, with no conversion between the
                ' versions.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
#End Region
    End Class
End Namespace
