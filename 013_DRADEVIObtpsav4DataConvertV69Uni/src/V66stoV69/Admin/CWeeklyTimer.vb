' Converts the V66s weekly-timer admin setting into its V69 counterpart by copying fields one by
' one. ConvertItem is the entry point. It fills or creates the V69 object, builds the setting list
' through ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, storing their results back into the same object. ConvertItem, ConvertLunchTime
' and ConvertOverTime fill a destination the caller supplies and allocate one only when it is
' Nothing; ConvertList always builds a new collection.
Namespace V66stoV69.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest in place when the caller passes one, otherwise allocates it. Because dest is
        ''' ByRef, the caller's variable ends up pointing at the returned object. The source and its
        ''' sub-objects must be non-null. dest.Permission is written into rather than allocated, so
        ''' it must already exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gives a fresh empty V69 collection, which is what
                ' ConvertList would also return for zero entries. So both branches replace
                ' whatever list dest held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V66stoV69.Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed as the destination, so an existing instance is
                ' filled in place. If it is Nothing, ConvertLunchTime creates one and this
                ' assignment stores it.
                .LunchTime = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V66stoV69.Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V66stoV69.Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Always returns a new collection holding one new V69 setting per source entry, in the
        ''' same order: three entries at indexes 0 to 2 become three entries at positions 0 to 2.
        ''' OnTime and OffTime are not allocated here; their fields are written into the instances
        ''' the new setting already owns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = Nothing
            objDest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim objItem As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For intIndex = 0 To sourceList.Count - 1
                objItem = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objItem
                    .IsEnable = sourceList(intIndex).IsEnable
                    .Week = sourceList(intIndex).Week
                    With .OnTime
                        .Enable = sourceList(intIndex).OnTime.Enable
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                        .Hour = sourceList(intIndex).OnTime.Hour
                        .Minute = sourceList(intIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                        .Hour = sourceList(intIndex).OffTime.Hour
                        .Minute = sourceList(intIndex).OffTime.Minute
                    End With
                End With
                objDest.Add(objItem)
            Next
            Return objDest
        End Function
        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem. The on and off times are copied
        ''' field by field, including the GMT direction, with no shifting or range check of hour and
        ''' minute.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over unchanged, next to its separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
