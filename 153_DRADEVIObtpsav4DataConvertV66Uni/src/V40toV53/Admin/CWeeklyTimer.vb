' Converts V40 weekly timer settings to V53. ConvertItem copies the enable flag and the
' permissions itself, and hands the per-day schedule, lunch time and overtime to ConvertList,
' ConvertLunchTime and ConvertOverTime. The two time helpers follow the same pattern as
' ConvertItem: they reuse the given target when present, create one when it is Nothing, and return
' it.
Namespace V40toV53.Admin
Public Class CWeeklyTimer

#Region "Move Data 40 to 53"
    ''' <summary>
    ''' Unlike the address lists in the filtering converter, WeeklyTimerSettingList is replaced
    ''' rather than appended to, so any schedule dest already held is discarded.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty V40 list yields a new empty V53 collection instead of a call to
            ' ConvertList.
            If Not (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            Else
                .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            End If

            ' Passing .LunchTime ByRef lets the helper create the object when dest has none. The
            ' result is assigned back, so dest ends up holding it either way.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            'Permission Parameter
            With .Permission
                ' Only FaxPrint and PcPrint are carried over, and they are written onto the
                ' Permission object dest already holds.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Produces a new collection with one V53 setting per V40 entry, in the same order. For
    ''' example, three entries at indexes 0 to 2 give three settings at 0 to 2. On and off times are
    ''' copied field by field (enable, GMT direction, hour, minute) into the objects the new setting
    ''' already exposes.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim dest As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For i = 0 To source.Count - 1
            Dim wts As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With wts
                .IsEnable = source(i).IsEnable
                .Week = source(i).Week

                With .OnTime
                    .Enable = source(i).OnTime.Enable
                    .GmtDirection = source(i).OnTime.GmtDirection
                    .Hour = source(i).OnTime.Hour
                    .Minute = source(i).OnTime.Minute
                End With

                With .OffTime
                    .Enable = source(i).OffTime.Enable
                    .GmtDirection = source(i).OffTime.GmtDirection
                    .Hour = source(i).OffTime.Hour
                    .Minute = source(i).OffTime.Minute
                End With

            End With

            dest.Add(wts)
        Next
        Return dest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied exactly as stored, with no conversion.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

#End Region

End Class

End Namespace
