' Converts a V30 weekly timer setting into V613 form. This covers the enable flag, the per-day on
' and off schedule list, the lunch-time and over-time settings, and the fax and PC print
' permissions. ConvertItem drives the conversion and delegates to ConvertList for the schedule,
' ConvertLunchTime for the lunch window and ConvertOverTime for the over-time password options,
' each copying values unchanged. The helpers that take a dest fill an existing object when one is
' passed and create one otherwise.
Imports DRADEVIO.bt.psa.v3

#Region "WeeklyTimer"
Namespace V30toV613.Admin
Public Class CWeeklyTimer

#Region "ConvertItem"
    ''' <summary>
    ''' Convert CWeeklyTimer(V30) to CWeeklyTimer(V613)
    ''' </summary>
    ''' <param name="source">CWeeklyTimer(V30)</param>
    ''' <param name="dest">CWeeklyTimer(V613)</param>
    ''' <returns>CWeeklyTimer(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
        ' When dest is Nothing, the caller's variable receives the new object through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
        End If


        With dest
            .IsEnable = source.IsEnable

            'CWeeklyTimerSettingList
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'CLunchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            'COverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            'CPermission     
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With


        Return dest
    End Function
#End Region

#Region "ConvertList"
    ''' <summary>
    ''' Convert CWeeklyTimerSettingCollection(V30) to CWeeklyTimerSettingCollection(V613)
    ''' </summary>
    ''' <param name="sourceList">CWeeklyTimerSettingCollection(V30)</param>
    ''' <returns>CWeeklyTimerSettingCollection(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim dest As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' One new V613 setting is added per V30 setting, in source order, so the result has the
        ' same count and order. For example, three V30 day entries produce three entries with the
        ' same Week values at positions 0 to 2.
        For i = 0 To sourceList.Count - 1
            Dim oWeeklyTimerSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            oWeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
            oWeeklyTimerSetting.Week = sourceList(i).Week

            'OnTime
            With oWeeklyTimerSetting.OnTime
                .Enable = sourceList(i).OnTime.Enable
                .GmtDirection = sourceList(i).OnTime.GmtDirection
                .Hour = sourceList(i).OnTime.Hour
                .Minute = sourceList(i).OnTime.Minute
            End With

            'OffTime
            With oWeeklyTimerSetting.OffTime
                .Enable = sourceList(i).OffTime.Enable
                .GmtDirection = sourceList(i).OffTime.GmtDirection
                .Hour = sourceList(i).OffTime.Hour
                .Minute = sourceList(i).OffTime.Minute
            End With

            dest.Add(oWeeklyTimerSetting)
        Next

        Return dest
    End Function
#End Region

#Region "ConvertLunchTime"
    ''' <summary>
    ''' Convert CLunchTime(V30) to CLunchTime(V613)
    ''' </summary>
    ''' <param name="source">CLunchTime(V30)</param>
    ''' <param name="dest">CLunchTime(V613)</param>
    ''' <returns>CLunchTime (V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        ' Only the fields of OnTime and OffTime are set, so both objects must already exist on
        ' dest.
        With dest
            .IsEnable = source.IsEnable
            'OnTime
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            'OffTime
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With

        Return dest
    End Function
#End Region

#Region "ConvertOverTime"
    ''' <summary>
    ''' Convert COverTime(V30) to COverTime(V613)
    ''' </summary>
    ''' <param name="source">COverTime(V30)</param>
    ''' <param name="dest">COverTime(V613)</param>
    ''' <returns>COverTime(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied independently, so a password value is
            ' carried over even when IsPasswordEnable is false.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace

#End Region
