' Copies a V55 weekly timer setting into the V41 shape, field by field. ConvertItem is the entry
' point: it fills or creates the destination and rebuilds the per-day list through ConvertList. It
' passes the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, which reuse
' the destination's existing sub-objects when they are present. Each value keeps its meaning and
' goes into the V41 field of the same name.
Namespace V55toV41.Admin
Public Class CWeeklyTimer
#Region "週間タイマー"
    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing, the new object created here is written
    ''' back to the caller's variable as well as returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            'sourceとして元がnEoなり機種によっては取ってきていない
            .IsEnable = source.IsEnable
            ' Both branches assign a new collection, so any list already on dest is dropped. The
            ' source list must not be Nothing, because its Count is read.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing dest's own LunchTime and OverTime lets the helpers overwrite them in place
            ' when they exist, or create them when they are Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is filled inside the object dest already holds; no new Permission is
            ' created here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V41 collection with one new item per source entry, kept in source order; an
    ''' empty source gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim idx As Integer = 0

        Dim _WeeklyTimer As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim _Item As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        '取得値がnEoのため全取得時の不具合の解消
        For idx = 0 To sourceList.Count - 1
            _Item = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With _Item
                .IsEnable = sourceList(idx).IsEnable
                .Week = sourceList(idx).Week

                ' OnTime and OffTime are filled on the sub-objects of the new item rather than
                ' replaced.
                With .OnTime
                    .Enable = sourceList(idx).OnTime.Enable
                    .GmtDirection = sourceList(idx).OnTime.GmtDirection
                    .Hour = sourceList(idx).OnTime.Hour
                    .Minute = sourceList(idx).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(idx).OffTime.Enable
                    .GmtDirection = sourceList(idx).OffTime.GmtDirection
                    .Hour = sourceList(idx).OffTime.Hour
                    .Minute = sourceList(idx).OffTime.Minute
                End With
            End With
            _WeeklyTimer.Add(_Item)

        Next idx
        Return _WeeklyTimer
    End Function

    ''' <summary>
    ''' Copies the enable flag and both time points. As in ConvertItem, a Nothing dest is replaced
    ''' by a new object, which also goes back through the ByRef argument.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the overtime flag, its password and the password switch unchanged; a Nothing dest is
    ''' created as in the other helpers.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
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
