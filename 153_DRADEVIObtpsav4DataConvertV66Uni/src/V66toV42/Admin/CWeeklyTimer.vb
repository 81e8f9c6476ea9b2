' Copies a V66 weekly-timer admin setting into the V42 object model field by field, without
' changing any values. ConvertItem is the entry point. It fills or creates the V42 timer, builds a
' fresh schedule collection through ConvertList, and passes the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime, which likewise fill a supplied target or create one. No
' converter here checks its V66 source for Nothing, so callers must pass a fully populated source
' object.
Option Strict Off
Option Explicit On




Namespace V66toV42.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Convert data from V66 to V42
    ''' </summary>
    ''' <param name="source">data source of V66</param>
    ''' <param name="dest">data dest of V42</param>
    ''' <returns>Return data dest of V42</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, a Nothing argument is replaced here, so the caller's variable
        ' also ends up holding the new object that is returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' An empty V66 schedule list yields a new empty V42 collection. Either branch replaces
            ' any list already on dest instead of merging into it.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing dest.LunchTime is passed ByRef, so it is updated in place when present
            ' or created by the callee when Nothing. VB copies the ByRef property value back, and
            ' the returned object is then assigned again.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into the object dest already holds, so dest.Permission must be
            ' non-Nothing at this point.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert data from V66 to V42
    ''' </summary>
    ''' <param name="sourceList">data source of V66</param>
    ''' <returns>Return data dest of V42</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' Entries are converted in source order, so index i in the result matches index i in the
        ' V66 list. A count of zero skips the loop and returns an empty collection.
        For index = 0 To sourceList.Count - 1
            ' Each entry gets a new V42 setting. OnTime and OffTime are then filled in place, so
            ' the new setting must create both of them itself.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                With .OnTime
                    .Enable = sourceList(index).OnTime.Enable
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    .Hour = sourceList(index).OnTime.Hour
                    .Minute = sourceList(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(index).OffTime.Enable
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    .Hour = sourceList(index).OffTime.Hour
                    .Minute = sourceList(index).OffTime.Minute
                End With
            End With
            destList.Add(dest)
        Next index
        Return destList
    End Function

    ''' <summary>
    ''' Convert data from V66 to V42
    ''' </summary>
    ''' <param name="source">data source of V66</param>
    ''' <param name="dest">data dest of V42</param>
    ''' <returns>Return data dest of V42</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same fill-or-create rule as ConvertItem: an existing V42 lunch time keeps its identity
        ' and is overwritten field by field.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Convert data from V66 to V42
    ''' </summary>
    ''' <param name="source">data source of V66</param>
    ''' <param name="dest">data dest of V42</param>
    ''' <returns>Return data dest of V42</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are carried over unchanged, with no encoding step
            ' in between.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
