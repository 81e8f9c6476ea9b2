' Copies a V66 weekly timer admin setting into its V32 counterpart. ConvertItem is the entry
' point. It fills the destination, or creates one when none is passed, and replaces its setting
' list through ConvertList. It then hands the lunch-time and overtime parts to ConvertLunchTime
' and ConvertOverTime, which likewise fill an existing target or make a new one. No source object
' or nested part is checked for Nothing, so the whole V66 tree must be populated before the call.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter

Namespace V66toV32.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert CWeeklyTimer
        ''' </summary>
        ''' <param name="source">CWeeklyTimer V66</param>
        ''' <param name="dest">CWeeklyTimer V32</param>
        ''' <returns>CWeeklyTimer V32</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
                   As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a target created here is also seen by the caller. The same object
            ' is returned, so the caller may use either.
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces whatever list dest held with a new collection instead of
                ' merging into it. A source list of 0 entries gives an empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed ByRef and filled in place. ConvertLunchTime
                ' creates one only when it is Nothing, and the result is assigned back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest must already hold one. Only the two
                ' print permissions are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V32 collection with one new setting per source entry, kept in source order;
        ''' for example, 3 source entries give 3 settings at indexes 0 to 2. The new setting's
        ''' OnTime and OffTime objects are written into, so they must exist once the setting is
        ''' constructed.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim j As Integer = 0
            Dim WeeklyTimerSettingCollection As New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimerSetting As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For j = 0 To sourceList.Count - 1
                WeeklyTimerSetting = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With WeeklyTimerSetting
                    .IsEnable = sourceList(j).IsEnable
                    .Week = sourceList(j).Week
                    With .OnTime
                        .Enable = sourceList(j).OnTime.Enable
                        .GmtDirection = sourceList(j).OnTime.GmtDirection
                        .Hour = sourceList(j).OnTime.Hour
                        .Minute = sourceList(j).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(j).OffTime.Enable
                        .GmtDirection = sourceList(j).OffTime.GmtDirection
                        .Hour = sourceList(j).OffTime.Hour
                        .Minute = sourceList(j).OffTime.Minute
                    End With
                End With
                WeeklyTimerSettingCollection.Add(WeeklyTimerSetting)
            Next
            Return WeeklyTimerSettingCollection
        End Function

        ''' <summary>
        ''' Follows the same fill-or-create pattern as ConvertItem. The enable flag and both times
        ''' are copied field by field (enable, GMT direction, hour, minute), with no range check on
        ''' hour or minute.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Fill-or-create like ConvertLunchTime. The password is copied as it stands, together with
        ''' the flag saying whether it is in use.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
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
