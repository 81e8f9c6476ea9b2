Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50

Namespace V511stoV50.Admin
Public Class CWeeklyTimer

#Region "Conver Function"

    ''' <summary>
    ''' Fills dest from source and returns dest. Because dest is ByRef, a Nothing passed in a
    ''' variable is also replaced by the new object in the caller. source and its sub-objects are
    ''' read without checks, so none may be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' The schedule list is always replaced, never merged. An empty source gets a fresh
            ' empty collection; otherwise ConvertList builds a new one. Either way, entries
            ' already in dest are dropped.
            If 0 = source.WeeklyTimerSettingList.Count Then
                .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the existing LunchTime and OverTime lets the helpers update them in place,
            ' or create them when they are Nothing. The result is then assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written field by field on the object dest already holds, so
            ' dest.Permission must not be Nothing here. Unlike LunchTime and OverTime, it is not
            ' created when missing.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Builds a new 5.0 collection with one entry per source entry, in the same order. Three source
    ''' settings at positions 0, 1 and 2 give three new settings appended in that order. An empty
    ''' source gives an empty collection, because the loop then runs from 0 to -1.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim pos As Integer = 0

        dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For pos = 0 To sourceList.Count - 1
            Dim tmp As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With tmp
                .IsEnable = sourceList.Item(pos).IsEnable
                .Week = sourceList.Item(pos).Week
                With .OnTime
                    .Enable = sourceList.Item(pos).OnTime.Enable
                    .GmtDirection = sourceList.Item(pos).OnTime.GmtDirection
                    .Hour = sourceList.Item(pos).OnTime.Hour
                    .Minute = sourceList.Item(pos).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(pos).OffTime.Enable
                    .GmtDirection = sourceList.Item(pos).OffTime.GmtDirection
                    .Hour = sourceList.Item(pos).OffTime.Hour
                    .Minute = sourceList.Item(pos).OffTime.Minute
                End With
            End With
            dest.Add(tmp)
        Next
        Return dest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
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
