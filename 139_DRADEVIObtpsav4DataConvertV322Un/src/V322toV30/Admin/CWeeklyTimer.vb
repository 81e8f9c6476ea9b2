' Copies weekly timer settings from V322 objects to V30 objects, field by field, with no value
' changes. ConvertItem fills the caller's target, creating it if Nothing. It replaces the target's
' setting list with the result of ConvertList. It passes the target's existing lunch-time and
' overtime objects to ConvertLunchTime and ConvertOverTime to be filled, then copies the two print
' permission flags.
Namespace V322toV30.Admin
Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert the CWeeklyTimer object from V322 to V30.
        ''' </summary>
        ''' <param name="source">version in V322 format.</param>
        ''' <returns>version in V30 format.</returns>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so an object created here also reaches the caller. An existing dest is
        ' filled in place, and any member not assigned below keeps its earlier value.
        If dest Is Nothing Then
            dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches put a fresh collection into dest, so any settings it already held are
            ' dropped rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The target's current LunchTime is handed over to be filled. If that object is
            ' Nothing, the helper creates one, and the returned object is assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Writes into the Permission object dest already holds. Only FaxPrint and PcPrint are
            ' carried across.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Builds a new collection in source order, so entry i of the result matches entry i of the
    ''' source. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim _ReturnValue As New V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i As Integer = 0 To sourceList.Count - 1
            Dim setting As New V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With setting
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' The time fields are copied unchanged with no range check, so an on-time of Hour
                ' 8, Minute 30 stays 8:30 with the same GMT direction.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With

            _ReturnValue.Add(setting)
        Next
        Return _ReturnValue

    End Function
    ''' <summary>
    ''' LunchTime - Convert between V322 and V30
    ''' </summary>
    ''' <param name="source">Convert from V322</param>
    ''' <param name="dest">Convert to V30</param>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Follows the same create-if-Nothing rule as ConvertItem, so callers may pass Nothing or
        ' an existing object.
        If dest Is Nothing Then
            dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' OverTime - Convert between V322 and V30
    ''' </summary>
    ''' <param name="source">Convert from V322</param>
    ''' <param name="dest">Convert to V30</param>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password value and its enable flag are copied separately, so each keeps its own
            ' source value.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
