' Converts a weekly-timer admin setting from the V50 data objects into the V40 ones. ConvertItem
' either fills the V40 object the caller passes or creates one. It copies the enable and
' permission flags directly and hands the schedule list, lunch time and overtime to ConvertList,
' ConvertLunchTime and ConvertOverTime. Each helper follows the same reuse-or-create pattern
' through a ByRef dest and also returns that object, so ConvertItem can assign the result straight
' back to its own property. Nested time objects are filled field by field rather than reassigned.
Imports system.xml

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V50toV40.Admin
Public Class CWeeklyTimer


#Region "Convert Item"
    ''' <summary>
    ''' When dest is passed in, it is updated in place, so any of its fields not assigned below keep
    ''' their previous values. The same object is also returned, so callers may use either the ByRef
    ''' result or the return value. source and its list must not be Nothing, because both are read
    ''' without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' An empty source list yields a new, empty V40 collection, so a reused dest never
            ' keeps its old schedule entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime of dest is handed in so it is reused if present; if it is
            ' Nothing, the helper creates one and the returned object is stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)


            ' Permission is written into, not created, so dest must already expose a non-null
            ' Permission object; only FaxPrint and PcPrint are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V40 collection with one new item per source item, in the same index order.
    ''' OnTime and OffTime of each new item are written into rather than assigned, so they must
    ''' already be non-null on a freshly constructed V40 item.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim ii As Integer = 0, retlist As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection, retitem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        retlist = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For ii = 0 To sourceList.Count - 1
            retitem = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With retitem

                .IsEnable = sourceList.Item(ii).IsEnable
                .Week = sourceList.Item(ii).Week
                With .OnTime
                    .Enable = sourceList.Item(ii).OnTime.Enable
                    .GmtDirection = sourceList.Item(ii).OnTime.GmtDirection
                    .Hour = sourceList.Item(ii).OnTime.Hour
                    .Minute = sourceList.Item(ii).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(ii).OffTime.Enable
                    .GmtDirection = sourceList.Item(ii).OffTime.GmtDirection
                    .Hour = sourceList.Item(ii).OffTime.Hour
                    .Minute = sourceList.Item(ii).OffTime.Minute
                End With
            End With 'retitem
            retlist.Add(retitem)
        Next
        Return retlist
    End Function

    ''' <summary>
    ''' Reuses dest or creates it, then copies the enable flag and the on/off times (enable, GMT
    ''' direction, hour, minute) unchanged. No range check is applied to hour or minute. source and
    ''' its OnTime and OffTime must be non-null.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Reuses dest or creates it, then copies the enable flag, password and password-enable flag
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
#End Region

End Class
End Namespace
