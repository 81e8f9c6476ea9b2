' Converts a 5.4 weekly timer setting into the 6.9 object model by copying field values one to
' one. ConvertItem does the work. It copies the enable flag and rebuilds the timer setting list
' through ConvertList. It then hands the lunch time and overtime blocks to ConvertLunchTime and
' ConvertOverTime, and each of those fills an existing destination or creates one when given
' Nothing. No value is changed on the way. The source and all its nested blocks must be
' non-Nothing, since every member is read without a check.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DataObjectV69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V54toV69

Namespace V54toV69.Admin
''' <summary>
''' Class CWeeklyTimer
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Convert Item from Version 5.4 to 6
    ''' </summary>
    ''' <param name="source">Version 5.4</param>
    ''' <param name="dest">Version 6</param>
    ''' <returns>DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, a caller that passes Nothing gets the new object back in its own
        ' variable as well as in the return value. An existing dest is updated in place and keeps
        ' any fields this method does not set.
        If dest Is Nothing Then dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer()
        With dest
            .IsEnable = source.IsEnable
            ' A source list with zero entries gives a fresh empty collection, and any other count
            ' gets a new collection from ConvertList, so entries already in dest's list are
            ' discarded either way.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current destination block is passed in so it is reused when present. The
            ' returned object is assigned back, so a block created from Nothing ends up attached
            ' to dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Nothing here creates Permission, so the destination must already hold a Permission
            ' object or this block throws.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert List
    ''' </summary>
    ''' <param name="sourceList">Parameter.CWeeklyTimerSettingCollection V5.4</param>
    ''' <returns>Parameter.CWeeklyTimerSettingCollection V6</returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim param As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        param = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Entries are converted in index order, so the new collection keeps the source order and
        ' count. For three source entries the loop runs for i = 0, 1 and 2 and adds three new
        ' items.
        For i = 0 To sourceList.Count - 1
            Dim item As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' OnTime and OffTime are filled in place, so each new CWeeklyTimerSetting must
                ' already hold both sub-objects after construction.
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
            param.Add(item)
        Next
        Return param
    End Function

    ''' <summary>
    ''' Convert LunchTime from Version 5.4 to 6
    ''' </summary>
    ''' <param name="source">Version 5.4</param>
    ''' <param name="dest">Version 6</param>
    ''' <returns>Parameter.CLunchTime</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Uses the same pattern as ConvertItem: dest is reused when given, otherwise it is created
        ' and written back through the ByRef parameter.
        If dest Is Nothing Then dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        With dest
            .IsEnable = source.IsEnable
            ' The source must have non-Nothing OnTime and OffTime blocks, and the destination must
            ' supply its own, because both sides are dereferenced directly.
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
    ''' Convert OverTime from Version 5.4 to 6
    ''' </summary>
    ''' <param name="source">Version 5.4</param>
    ''' <param name="dest">Version 6</param>
    ''' <returns>Parameter.COverTime</returns>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Only the enable flag, the password and the password enable flag are carried over, so any
        ' other destination fields keep their current values.
        If dest Is Nothing Then dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime()
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
