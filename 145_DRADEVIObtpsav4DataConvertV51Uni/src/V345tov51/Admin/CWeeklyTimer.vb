' Copies a V345 weekly timer admin setting into its V51 counterpart. ConvertItem is the entry
' point: it fills or creates the destination, then hands the schedule list to ConvertList and the
' lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime. For lunch time and
' overtime, ConvertItem passes the destination's current child object, so an existing one is
' reused rather than replaced. Every value is copied unchanged, with no range check or
' translation.
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V345tov51.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Returns the same object it leaves in dest, so callers can use either. An existing V51 object
    ''' passed in is overwritten field by field rather than copied. source and its
    ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission members are read without a
    ''' Nothing check, so all must be present.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                          ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then dest = New DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer()

        With dest
            'IsEnable
            .IsEnable = source.IsEnable

            'WeeklyTimerSettingList
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' Both branches replace the destination list outright, so any entries dest already
                ' held are dropped. An empty source yields an empty list that is not Nothing.
                .WeeklyTimerSettingList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'LunchTime
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            'OverTime
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Writes into the Permission object dest already holds instead of creating one, so
            ' this relies on dest.Permission being non-Nothing. Only FaxPrint and PcPrint are
            ' carried over.
            With .Permission
                'Permission-FaxPrint
                .FaxPrint = source.Permission.FaxPrint

                'Permission-PcPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function


    ''' <summary>
    ''' Builds a new V51 collection with one new entry per source entry, in the same order. For
    ''' example, three source schedules give three items at indexes 0 to 2. The source collection is
    ''' only read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                          As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim count As Integer = 0
        Dim result As New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        For count = 0 To sourceList.Count - 1 Step 1
            ' A fresh item per iteration keeps the entries independent. Its OnTime and OffTime
            ' sub-objects are filled in place, so the code relies on a new CWeeklyTimerSetting
            ' already holding both.
            Dim item As New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList.Item(count).IsEnable
                .Week = sourceList.Item(count).Week
                With .OnTime
                    .Enable = sourceList.Item(count).OnTime.Enable
                    ' Hour, Minute and GmtDirection are copied as raw values with no range or
                    ' time-zone conversion, so the V51 entry shows exactly the time the V345 entry
                    ' held.
                    .GmtDirection = sourceList.Item(count).OnTime.GmtDirection
                    .Hour = sourceList.Item(count).OnTime.Hour
                    .Minute = sourceList.Item(count).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(count).OffTime.Enable
                    .GmtDirection = sourceList.Item(count).OffTime.GmtDirection
                    .Hour = sourceList.Item(count).OffTime.Hour
                    .Minute = sourceList.Item(count).OffTime.Minute
                End With
            End With
            result.Add(item)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Fills the passed V51 lunch time in place when it exists and creates one only when dest is
    ''' Nothing. ConvertItem passes its current LunchTime here, so that object is reused.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                          ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime()

        With dest
            'IsEnable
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
    ''' Carries the overtime password over verbatim along with its two flags. Fields not named here
    ''' keep whatever dest already held.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                          ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime()

        With dest
            'IsEnable
            .IsEnable = source.IsEnable

            .Password = source.Password

            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
