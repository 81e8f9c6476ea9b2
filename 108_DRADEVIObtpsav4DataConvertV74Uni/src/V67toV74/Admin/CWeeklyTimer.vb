' Copies a V67 weekly timer setting into the V74 object model: its per-day on/off entries, lunch
' time, overtime and print permission. ConvertItem is the entry point. It fills or creates the V74
' timer, then passes the day list to ConvertList and the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each of those follows the same fill-or-create pattern on
' its ByRef target. Values are copied field by field without range checks, so what the V67 object
' holds reaches V74 unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V67toV74.Admin
Public Class CWeeklyTimer

#Region "Convert Class Variable to Class Variable"

    ''' <summary>Convert Class Property to Class Variable</summary>
    ''' <param name="source">Source Class(V67)</param>
    ''' <param name="dest">Destination Class(V74)</param>
    ''' <returns>Destination Class(V74)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        'Check destination is same or not
        If dest Is Nothing Then
            ' dest is ByRef, so when the caller passes Nothing the new object is also stored in
            ' the caller's variable. A non-null dest is updated in place and returned as the same
            ' instance.
            dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' source and its WeeklyTimerSettingList must not be Nothing, since their members are read
        ' without checks.
        With dest
            'Variable
            .IsEnable = source.IsEnable
            ' An empty source list yields a fresh empty V74 collection. Otherwise ConvertList
            ' builds one entry per source entry, in order. Either way, any list dest already had
            ' is replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime of dest is passed as the target, so an existing object is
            ' filled in place and only a missing one is created. The result is then assigned back.
            ' OverTime below works the same way.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are carried over, written into the Permission that dest
            ' already holds; nothing here creates that object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        'Return new class.
        Return dest
    End Function

#End Region

#Region "Convert List"

    ''' <summary>CWeeklyTimerSettingCollection Converter</summary>
    ''' <param name="sourceList">Source collection class</param>
    ''' <returns>Destination collection class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        'Declare work variable.
        Dim i As Integer = 0
        ' A new collection is built on each call, so the result never shares entries with
        ' sourceList; a source with three days gives three new entries at indexes 0 to 2.
        Dim destCollection As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        'Loop
        For i = 0 To sourceList.Count - 1
            destItem = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            'Property
            destItem.IsEnable = sourceList(i).IsEnable
            destItem.Week = sourceList(i).Week
            With destItem
                ' tmpTime is reused. It is first taken from the new item's OnTime and given the
                ' source entry's Enable, GmtDirection, Hour and Minute. It is then taken from
                ' OffTime and given the same four fields of the source's off time.
                Dim tmpTime As CCommonTimeAccessValue
                'OnTime
                tmpTime = .OnTime
                tmpTime.Enable = sourceList(i).OnTime.Enable
                tmpTime.GmtDirection = sourceList(i).OnTime.GmtDirection
                tmpTime.Hour = sourceList(i).OnTime.Hour
                tmpTime.Minute = sourceList(i).OnTime.Minute

                'OffTime
                tmpTime = .OffTime
                tmpTime.Enable = sourceList(i).OffTime.Enable
                tmpTime.GmtDirection = sourceList(i).OffTime.GmtDirection
                tmpTime.Hour = sourceList(i).OffTime.Hour
                tmpTime.Minute = sourceList(i).OffTime.Minute
            End With

            'Add to collection class.
            destCollection.Add(destItem)
        Next

        'Return new collection class.
        Return destCollection
    End Function

#End Region

#Region "Convert Class Property to Class Variable"

    ''' <summary>Convert Class Property to Class Variable</summary>
    ''' <param name="source">Source Class(V67)</param>
    ''' <param name="dest">Destination Class(V74)</param>
    ''' <returns>Destination Class(V74)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        'Check destination is same or not
        If dest Is Nothing Then
            ' An existing CLunchTime keeps its identity and only has its fields overwritten.
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            'Variable
            .IsEnable = source.IsEnable
            ' The on and off times are copied member by member into dest's OnTime and OffTime
            ' rather than replacing those objects.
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

        'Return new class.
        Return dest
    End Function

#End Region

#Region "Convert Class Property to Class Variable"

    ''' <summary>Convert Class Property to Class Variable</summary>
    ''' <param name="source">Source Class(V67)</param>
    ''' <param name="dest">Destination Class(V74)</param>
    ''' <returns>Destination Class(V74)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        'Check destination is same or not
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            'Variable
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied exactly as the source holds them.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        'Return new class.
        Return dest
    End Function

#End Region

End Class
End Namespace
