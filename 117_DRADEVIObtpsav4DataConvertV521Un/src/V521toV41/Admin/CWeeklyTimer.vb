' Converts weekly timer settings from the V521 data object model into the V41 model by copying
' each field across. ConvertItem is the entry point. It fills an existing or newly created V41
' object and hands the schedule list to ConvertList, and the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Those two helpers follow the same pattern as ConvertItem:
' they write into the destination object they are given and allocate one only when it is Nothing.
' ConvertList always builds a fresh collection.
Namespace V521toV41.Admin

Public Class CWeeklyTimer

    ''' --------------------------------------------------
    ''' <summary>
    ''' CWeeklyTimer型 → 変換型
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' --------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so when the caller passes Nothing, the new instance created here also
        ' becomes the caller's variable as well as the return value; a non-Nothing dest is updated
        ' in place and members not written below keep their values.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest

            'Enable
            .IsEnable = source.IsEnable

            'WeeklyTimerSettingList
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'LunchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            'OverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            'Permission
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest
    End Function

    ''' --------------------------------------------------
    ''' <summary>
    ''' リスト型 → リスト型変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' --------------------------------------------------
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' A new collection is built on each call and items are appended in source index order, so
        ' position i in the result matches position i in sourceList; an empty sourceList gives an
        ' empty collection.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i As Integer = 0 To sourceList.Count - 1
            destItem = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                'OnTime
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                'OffTime
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With
            destList.Add(destItem)
        Next
        Return destList
    End Function

    ''' --------------------------------------------------
    ''' <summary>
    ''' CLunchTime型 → 変換型
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' --------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same in-place pattern as ConvertItem: a ByRef Nothing is replaced by a new instance that
        ' the caller also sees.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            'Enable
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

    ''' --------------------------------------------------
    ''' <summary>
    ''' COverTime型 → 変換型
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' --------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        ' Password is copied as is, alongside the two flags.
        With dest
            'Enable
            .IsEnable = source.IsEnable

            'Password
            .Password = source.Password

            'IsPasswordEnable
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
