' Converts V30 weekly timer settings into V23 form. ConvertItem copies the enable flag and print
' permissions, and replaces the schedule list with one built by ConvertList. It fills lunch time
' and overtime through helpers that reuse the destination's existing sub-objects or create new
' ones when they are Nothing.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Namespace V30toV23.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Fills dest from source, creating dest first when it is Nothing, and returns the same
    ''' instance the caller's variable now refers to.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' Either branch assigns a brand-new collection, so any entries the destination list
            ' held before are discarded rather than merged. An empty source ends with an empty
            ' list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current sub-object is passed in so it is updated in place when present, or
            ' replaced by a new one when it is Nothing; assigning the return value stores the
            ' result in both cases.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written in place; this method does not create it.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert WeeklyTimer List 
    ''' </summary>
    ''' <param name="sourceList">Convert WeeklyTimerSettingCollection</param>
    ''' <returns>Converted V23 WeeklyTimerSettingCollection</returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0


        Dim DesList As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


        ' Each source entry becomes a new V23 setting appended in order, so index i of the result
        ' matches index i of the source.
        For i = 0 To sourceList.Count - 1
            Dim Dest As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With Dest

                .IsEnable() = sourceList(i).IsEnable
                .Week() = sourceList(i).Week
                '****************************************
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    ' GmtDirection, Hour and Minute are copied as they are, with no time-zone
                    ' adjustment.
                    .GmtDirection() = sourceList(i).OnTime.GmtDirection
                    .Hour() = sourceList(i).OnTime.Hour
                    .Minute() = sourceList(i).OnTime.Minute
                End With
                '****************************************
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection() = sourceList(i).OffTime.GmtDirection
                    .Hour() = sourceList(i).OffTime.Hour
                    .Minute() = sourceList(i).OffTime.Minute
                End With
            End With

            DesList.Add(Dest)
        Next
        Return DesList

    End Function

    ''' <summary>
    ''' Convert LunchTime Item 
    ''' </summary>
    ''' <param name="source">Convert CLunchTime V30</param>
    ''' <param name="dest">Convert CLunchTime V23</param>
    ''' <returns>Converted CLunchTime V23</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' As in ConvertItem, a missing destination is created here and returned through the ByRef
        ' parameter.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Convert OverTime Item 
    ''' </summary>
    ''' <param name="source">Convert COverTime V30</param>
    ''' <param name="dest">Convert COverTime V23</param>
    ''' <returns>Converted COverTime V23</returns>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The overtime destination is created only when it is Nothing; otherwise its three fields
        ' are overwritten in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as a plain value with no transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
