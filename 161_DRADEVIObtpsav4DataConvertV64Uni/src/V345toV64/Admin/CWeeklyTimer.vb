' Converts a _V345 Permanent weekly timer into the _V64 Permanent CWeeklyTimer. ConvertItem fills
' a destination the caller passes in, or a new one. It hands the per-day list to ConvertList and
' the lunch and overtime parts to ConvertLunchTime and ConvertOverTime, and copies the two
' permission flags itself. All four methods are Shared and keep no state, and every value is
' copied field by field without translation.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports _V64_Permanent = DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent

Imports _V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports _V345_Device = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports _V345_AdminSetting = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting
Imports _V345_Permanent = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports _V345_Parameter = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports _V345_Common = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV64.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' dest is ByRef, so a destination created here is seen by the caller and is also returned;
    ''' fields not named below keep whatever dest already held.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As _V345_Permanent.CWeeklyTimer, ByRef dest As _V64_Permanent.CWeeklyTimer) As _V64_Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New _V64_Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' ConvertList would also return an empty collection for zero items, so in both
            ' branches the destination drops its old entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime is passed ByRef: it is updated in place when present and
            ' replaced by a new object when it is Nothing, and the returned object is assigned
            ' back to the property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are copied; the existing Permission object is written
            ' into, not recreated.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new CWeeklyTimerSetting per source entry in source index
    ''' order, so three source days give three items at positions 0 to 2, none shared with the
    ''' source or with another call; an empty source gives a range of 0 to -1 and an empty result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As _V345_Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim idx As Integer = 0
        Dim destList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection()
        Dim item As CWeeklyTimerSetting

        For idx = 0 To sourceList.Count - 1
            item = New CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(idx).IsEnable
                .Week = sourceList(idx).Week
                With .OnTime
                    .Enable = sourceList(idx).OnTime.Enable
                    .GmtDirection = sourceList(idx).OnTime.GmtDirection
                    .Hour = sourceList(idx).OnTime.Hour
                    .Minute = sourceList(idx).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(idx).OffTime.Enable
                    .GmtDirection = sourceList(idx).OffTime.GmtDirection
                    .Hour = sourceList(idx).OffTime.Hour
                    .Minute = sourceList(idx).OffTime.Minute
                End With
            End With
            destList.Add(item)
        Next idx

        Return destList

    End Function

    ''' <summary>
    ''' Copies the enable flag and both times as Enable, GmtDirection, Hour and Minute, without
    ''' checking the hour or minute range.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As _V345_Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        If dest Is Nothing Then
            dest = New CLunchTime()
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
    ''' Like ConvertLunchTime, this creates dest only when it is Nothing and returns the object it
    ''' filled; the password is copied unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As _V345_Parameter.COverTime, ByRef dest As COverTime) As COverTime
        If dest Is Nothing Then
            dest = New COverTime()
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
