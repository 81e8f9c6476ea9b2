' Converts a V60 weekly timer admin setting into its V611 counterpart by copying each field into
' V611 objects. ConvertItem drives the work: it fills or creates the destination, rebuilds the
' per-day setting list through ConvertList, and hands the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime, which use the same fill-or-create pattern. No state is
' kept between calls, since every method is Shared and reads only its arguments.
#Region " Imports "
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
#End Region

Namespace V60toV611.Admin

    Public Class CWeeklyTimer

#Region " ConvertItem "

        ''' <summary>
        ''' Callers may pass Nothing for dest, in which case a new V611 timer is created, written
        ''' back through the ByRef parameter and also returned, so the argument and the return value
        ''' refer to the same object. LunchTime and OverTime pass dest's current members as their
        ''' ByRef targets. Each is filled in place when present or replaced by a new object when
        ''' Nothing, and the result is stored back on dest. Members of dest not assigned here keep
        ''' whatever they held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a fresh, empty V611 collection, which is also what
                ' ConvertList returns for zero items. Either branch therefore discards any entries
                ' from an earlier dest list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                'LunchTime'
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                'OverTime'
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Permission'
                With .Permission
                    ' Permission is not replaced. The two flags are written into the Permission
                    ' object that dest already holds, so that object has to exist at this point.
                    .FaxPrint = source.Permission.FaxPrint 'FaxPrint
                    .PcPrint = source.Permission.PcPrint 'PcPrint
                End With

            End With

            Return dest

        End Function

#End Region

#Region " ConvertList "

        ''' <summary>
        ''' Builds a new V611 collection with one new setting per source entry, in the same index
        ''' order; a source list of three settings yields three items at indexes 0 to 2. Each item's
        ''' OnTime and OffTime are not replaced. Enable, GmtDirection, Hour and Minute are written
        ''' into the time objects that the new item already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intLoopCount As Integer = 0
            Dim objListItem As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim objList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For intLoopCount = 0 To sourceList.Count - 1
                objListItem = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With objListItem
                    .IsEnable = sourceList(intLoopCount).IsEnable
                    .Week = sourceList(intLoopCount).Week

                    'OnTime'
                    With .OnTime
                        .Enable = sourceList(intLoopCount).OnTime.Enable
                        .GmtDirection = sourceList(intLoopCount).OnTime.GmtDirection
                        .Hour = sourceList(intLoopCount).OnTime.Hour
                        .Minute = sourceList(intLoopCount).OnTime.Minute
                    End With

                    'OffTime'
                    With .OffTime
                        .Enable = sourceList(intLoopCount).OffTime.Enable
                        .GmtDirection = sourceList(intLoopCount).OffTime.GmtDirection
                        .Hour = sourceList(intLoopCount).OffTime.Hour
                        .Minute = sourceList(intLoopCount).OffTime.Minute
                    End With
                End With

                objList.Add(objListItem)
            Next
            Return objList

        End Function

#End Region

#Region " ConvertLunchTime "

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem: a Nothing dest is replaced by a new
        ''' lunch-time object. IsEnable and the four fields of OnTime and OffTime are then copied
        ''' one by one, with no mapping of values.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                 As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                'OnTime'
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'OffTime'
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

#Region " ConvertOverTime "

        ''' <summary>
        ''' Creates the destination when dest is Nothing, then copies IsEnable, Password and
        ''' IsPasswordEnable unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                'OverTime'
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

#End Region
    End Class

End Namespace
