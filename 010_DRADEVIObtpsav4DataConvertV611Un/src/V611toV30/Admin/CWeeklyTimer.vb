' Converts a V611 weekly timer admin setting into the V30 form by copying field values.
' ConvertItem is the entry point: it fills or creates the destination, then hands the per-day
' setting list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. It passes the destination's existing sub-objects to those helpers, so they are
' filled in place when present, and stores each returned object back.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports SrcDO = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports DestDO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DestParam = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V611toV30.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is ByRef, so a Nothing dest is replaced by a new object that both the caller's variable
    ''' and the return value refer to; a non-Nothing dest is updated in place. source and its list,
    ''' LunchTime, OverTime and Permission are read unchecked, so a Nothing there raises
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcDO.CWeeklyTimer, ByRef dest As DestDO.CWeeklyTimer) As DestDO.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DestDO.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            '数量なし場合、エラー発生するため
            If source.WeeklyTimerSettingList.Count = 0 Then
                dest.WeeklyTimerSettingList = New DestParam.CWeeklyTimerSettingCollection
            Else
                ' The destination list is replaced, not merged, so any settings dest already held
                ' are dropped.
                dest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If


            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only FaxPrint and PcPrint are carried over. dest.Permission is written to but not
            ' created here, so it must already be non-Nothing.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint

            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V30 collection with one new setting per source item, in source index order. The
    ''' OnTime and OffTime of each new setting are written into directly, so construction must
    ''' provide them.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As SrcParam.CWeeklyTimerSettingCollection) As DestParam.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DestParam.CWeeklyTimerSettingCollection

        Dim dest As DestParam.CWeeklyTimerSetting = Nothing

        For i = 0 To sourceList.Count - 1
            dest = New DestParam.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute

                End With

                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute

                End With

            End With

            destList.Add(dest)
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Hour and Minute are copied with no range check. A Nothing dest becomes a new object, as in
    ''' ConvertItem.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As SrcParam.CLunchTime, ByRef dest As DestParam.CLunchTime) As DestParam.CLunchTime
        If dest Is Nothing Then
            dest = New DestParam.CLunchTime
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
    ''' The password is copied as it is, with no transformation.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As SrcParam.COverTime, ByRef dest As DestParam.COverTime) As DestParam.COverTime
        If dest Is Nothing Then
            dest = New DestParam.COverTime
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
