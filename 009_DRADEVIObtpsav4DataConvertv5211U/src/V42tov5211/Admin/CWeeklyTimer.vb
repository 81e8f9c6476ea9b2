' Converts the weekly timer, lunch-time and overtime admin settings from the V42 data objects into
' their v5211 counterparts by copying each field across one to one. ConvertList builds a fresh
' collection. ConvertLunchTime and ConvertOverTime fill an object the caller passes ByRef, create
' it only when the caller passes Nothing, and also return it. No value is reinterpreted on the
' way: hour, minute and GMT direction pass through unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V42tov5211.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Builds one new v5211 setting per source entry, in source order, so index i of the result
    ''' matches index i of the source. An empty source yields an empty collection, and a Nothing
    ''' source list throws as soon as Count is read.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim dest As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim setting As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For index = 0 To sourceList.Count - 1
            setting = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With setting
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                ' The on and off times are written into the OnTime and OffTime objects the new
                ' setting already exposes rather than replacing them, so any other members of
                ' those objects keep their defaults.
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
            dest.Add(setting)
        Next
        Return dest
    End Function

    ''' <summary>
    ''' When dest is Nothing a new object is created, and because dest is ByRef the caller's
    ''' variable now points to it too. Otherwise the caller's object is overwritten in place, and
    ''' only the fields listed here change.
    ''' </summary>
    Public Shared Function ConvertLunchTime(source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then
            dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' Uses the same ByRef pattern as ConvertLunchTime. The password is copied as-is together with
    ''' its enable flag.
    ''' </summary>
    Public Shared Function ConvertOverTime(source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
        If (dest Is Nothing) Then
            dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime()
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
