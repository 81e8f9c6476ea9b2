' Converts V71 weekly timer settings into V61. ConvertItem fills dest, creating it when Nothing,
' and delegates to ConvertList for the per-day entries and to ConvertLunchTime and ConvertOverTime
' for the nested objects, each of which likewise reuses a passed-in object or creates one.
' Permission flags are copied inline. Values are copied as they are, with no hour, minute or
' direction altered.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports SrcClass = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
Imports DestClass = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
Imports SrcListClass = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports DestListClass = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports DestSetting = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
Imports SrcLunchTime = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports DestLunchTime = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports SrcOverTime = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
Imports DestOverTime = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime


Namespace V71toV61.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As SrcClass, ByRef dest As DestClass) As DestClass
        If dest Is Nothing Then
            dest = New DestClass()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The list is always replaced, never appended to, so entries already in an existing
            ' dest are discarded; an empty source yields a new empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DestListClass()
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing LunchTime is passed in so it is updated in place when present; if it is
            ' Nothing, a new one is created and stored back through this assignment.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are copied here; any other Permission members of dest keep
            ' their current values.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Builds a new V61 list with one new setting per source entry, in index order; for example,
    ''' three source days yield three entries whose On and Off times copy Enable, GmtDirection, Hour
    ''' and Minute unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As SrcListClass) As DestListClass
        Dim destList As DestListClass
        Dim dest As DestSetting
        Dim i As Integer = 0

        destList = New DestListClass()

        For i = 0 To sourceList.Count - 1
            dest = New DestSetting()

            With dest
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

            destList.Add(dest)
        Next

        Return destList
    End Function
    ''' <summary>
    ''' Copies the lunch-break switch and its start and end times into dest, creating dest first
    ''' when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As SrcLunchTime, ByRef dest As DestLunchTime) As DestLunchTime
        If dest Is Nothing Then
            dest = New DestLunchTime()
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
    ''' Copies the overtime switch, password and password-enable flag, creating dest first when it
    ''' is Nothing; the password string is carried over unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As SrcOverTime, ByRef dest As DestOverTime) As DestOverTime
        If dest Is Nothing Then
            dest = New DestOverTime()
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
