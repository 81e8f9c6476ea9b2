' Converts a V6.1 weekly timer admin setting into its V7.4 counterpart by copying values field by
' field. ConvertItem is the entry point. It fills the destination and replaces its per-day setting
' list with the result of ConvertList. It hands the lunch-time part to ConvertLunchTime and the
' overtime part to ConvertOverTime. Each of these helpers, like ConvertItem, takes its destination
' ByRef, creates it when it is Nothing and returns that same object, so a caller may pass Nothing
' or an existing instance.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V61toV74.Common

Namespace V61toV74.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Because dest is ByRef, a new object created when dest is Nothing is also written back to the
    ''' caller's variable, so the return value and dest refer to the same object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV61.device.AdminSetting.permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            '個数０の場合、新規生成
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the existing .LunchTime lets the helper update that object in place; the
            ' helper creates a new one only when it is Nothing, and the result is stored back on
            ' dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here; its two print flags are written onto the object dest
            ' already holds.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V7.4 collection with one newly created entry per source entry, in the same
    ''' order. For example, three source entries are read at indexes 0, 1 and 2 and give three
    ''' items, while an empty source gives an empty collection because For 0 To -1 runs zero times.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.device.AdminSetting.permanent.parameter.cweeklytimersettingcollection) _
                            As DataObjectV74.device.adminsetting.permanent.parameter.cweeklytimersettingcollection
        Dim wkCount As Integer = 0

        ' 戻り値
        Dim destCollection As New DataObjectV74.device.adminsetting.permanent.parameter.cweeklytimersettingcollection

        For wkCount = 0 To sourceList.Count - 1
            Dim wkUnit As New DataObjectV74.device.adminsetting.permanent.parameter.cweeklytimersetting

            wkUnit.IsEnable = sourceList(wkCount).IsEnable
            wkUnit.Week = sourceList(wkCount).Week

            ' The on time and off time each carry four values copied unchanged (enable flag, GMT
            ' direction, hour and minute), with no range check or time adjustment.
            With wkUnit.OnTime
                .Enable = sourceList(wkCount).OnTime.Enable
                .GmtDirection = sourceList(wkCount).OnTime.GmtDirection
                .Hour = sourceList(wkCount).OnTime.Hour
                .Minute = sourceList(wkCount).OnTime.Minute
            End With

            With wkUnit.OffTime
                .Enable = sourceList(wkCount).OffTime.Enable
                .GmtDirection = sourceList(wkCount).OffTime.GmtDirection
                .Hour = sourceList(wkCount).OffTime.Hour
                .Minute = sourceList(wkCount).OffTime.Minute
            End With
            destCollection.Add(wkUnit)

        Next

        Return destCollection

    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV61.device.AdminSetting.permanent.parameter.CLunchTime _
                                            , ByRef dest As DataObjectV74.device.adminsetting.permanent.parameter.CLunchTime) As DataObjectV74.device.adminsetting.permanent.parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV74.device.adminsetting.permanent.parameter.CLunchTime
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
    ''' The enable flag, the password and the password-enable flag are copied as they are, with the
    ''' password passed through untransformed.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV61.device.AdminSetting.permanent.parameter.COverTime _
                                            , ByRef dest As DataObjectV74.device.AdminSetting.permanent.parameter.COverTime) As DataObjectV74.device.adminsetting.permanent.parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV74.device.adminsetting.permanent.parameter.COverTime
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
