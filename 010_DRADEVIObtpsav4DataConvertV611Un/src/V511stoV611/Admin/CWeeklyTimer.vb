' Copies weekly timer settings from the V5.1 data object into the V6.11 data object, field by
' field. ConvertItem fills a supplied or newly created destination and builds a fresh
' timer-setting list through ConvertList. It passes the destination's existing lunch-time and
' overtime objects to ConvertLunchTime and ConvertOverTime, which overwrite them or create new
' ones when they are Nothing. No state is shared between calls, and each method reads only its
' source argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter


Namespace V511stoV611.Admin
Public Class CWeeklyTimer
#Region "DataVersionConvert V5.1 <-> V6.11"

    ''' <summary>
    ''' When dest is supplied, it is reused, so any of its fields not assigned here keep their
    ''' previous values. Source and its LunchTime, OverTime and Permission objects must be non-null,
    ''' or a NullReferenceException is thrown. The result is both returned and written back through
    ''' the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches give dest a new collection, so a reused dest never keeps or merges its
            ' old timer entries; an empty source yields an empty list.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing V6.11 lunch-time object is passed as the destination, so it is
            ' overwritten in place; if it is Nothing, a new one is created and stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission itself is not replaced, so dest.Permission must already exist; only the
            ' two print flags are carried over.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Creates one new V6.11 setting per source entry, in source order. The code writes into OnTime
    ''' and OffTime of each newly constructed item, so it depends on that constructor providing both
    ''' objects.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim returnList As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dataItem As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' A source count of 0 gives the range 0 To -1, so the loop body never runs and an empty
        ' collection is returned.
        For i = 0 To sourceList.Count - 1
            dataItem = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dataItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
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
            returnList.Add(dataItem)
        Next i
        Return returnList
    End Function

    ''' <summary>
    ''' Copies the enable flag plus both on and off times (enable, GMT direction, hour, minute)
    ''' unchanged; no range checks are made on hour or minute.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                          As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Password and its enable flag are copied verbatim, with no transformation between versions.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                         As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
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
