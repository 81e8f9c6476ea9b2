' Copies a weekly timer admin setting from the V74 data object into the V64 one, field by field.
' ConvertItem is the entry point. It fills or creates the destination, hands the schedule list to
' ConvertList, and hands the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. It
' then copies the permission flags. Each helper with a ByRef destination creates that destination
' when it is Nothing, so callers may pass Nothing or an existing object to be overwritten in
' place. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent

Namespace V74toV64.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' The source must not be Nothing, because its list, LunchTime, OverTime and Permission are
        ''' read without checks. The returned object is the same one left in dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable

                ' Either branch replaces any list already on dest. With zero items both give an
                ' empty collection, since ConvertList's loop from 0 to -1 never runs.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the existing .LunchTime ByRef lets the helper update that object. If it
                ' is Nothing, the helper creates a new one, and the returned value is assigned
                ' back here.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission on dest is read, not created, so it must already exist on the V64
                ' object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Always returns a new collection with one new V64 setting per source item, in the same
        ''' order. For example, three source entries give entries 0, 1 and 2 with the same Week and
        ''' times.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim tempList As New Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim tmp As New Parameter.CWeeklyTimerSetting
                tmp.IsEnable = sourceList.Item(i).IsEnable
                tmp.Week = sourceList.Item(i).Week
                'CommonTimeValue
                With tmp.OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                'CommonTimeValue
                With tmp.OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
                tempList.Add(tmp)
            Next
            Return tempList
        End Function
        ''' <summary>
        ''' Same pattern as ConvertItem: the ByRef destination is created when Nothing, then its
        ''' nested OnTime and OffTime, which must already exist, are overwritten from the source.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                'CommonTimeValue
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'CommonTimeValue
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
        ''' Only the enable flag and the two password fields are copied, with the password value
        ''' passed through unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest
        End Function
    End Class

End Namespace
