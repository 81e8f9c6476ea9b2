' Converts V72 weekly-timer admin settings into the V422 object model by copying each value
' across. ConvertItem is the entry point: it copies the enable flag and the permission flags
' itself. It delegates the per-day on/off settings to ConvertList, and the lunch-time and overtime
' groups to ConvertLunchTime and ConvertOverTime. Each group converter takes the destination
' ByRef, creates it when it is Nothing, fills it, and returns the same instance for the caller to
' assign.
Namespace V72toV422.Admin
Public Class CWeeklyTimer

#Region " Public Shared Functions "
    ''' <summary>
    ''' Fills dest, creating it when Nothing, and returns that same instance, so callers may use
    ''' either the ByRef argument or the return value. source, its WeeklyTimerSettingList and its
    ''' Permission are read without checks, so none may be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal [source] As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef [dest] As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

        If [dest] Is Nothing Then
            [dest] = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With [dest]
            'WeeklyTimer
            .IsEnable = [source].IsEnable
            ' An empty source list gives a fresh empty collection, the same result ConvertList
            ' would give. Either way, any list already on dest is replaced, not merged.
            If [source].WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList([source].WeeklyTimerSettingList)
            End If
            ' Passing a property ByRef makes VB copy it in and write it back. ConvertLunchTime can
            ' therefore create the object when dest has none, and an existing instance is filled
            ' in place and kept.
            .LunchTime = ConvertLunchTime([source].LunchTime, .LunchTime)
            .OverTime = ConvertOverTime([source].OverTime, .OverTime)


            ' Permission is written into dest's existing Permission object with no Nothing check,
            ' unlike LunchTime and OverTime, which get one.
            .Permission.FaxPrint = source.Permission.FaxPrint

            .Permission.PcPrint = source.Permission.PcPrint
        End With
        Return [dest]

    End Function
    ''' <summary>
    ''' Builds a new V422 collection with one new setting per source entry, in source order. For
    ''' example, three source entries give three new items at indexes 0 to 2.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim tempList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        For index = 0 To sourceList.Count - 1
            Dim tempItem As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            tempItem.IsEnable = sourceList.Item(index).IsEnable
            tempItem.Week = sourceList.Item(index).Week
            ' OnTime and OffTime are filled member by member on the objects the new item already
            ' holds; they are not replaced.
            With tempItem
                With .OnTime
                    .Enable = sourceList.Item(index).OnTime.Enable
                    .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                    .Hour = sourceList.Item(index).OnTime.Hour
                    .Minute = sourceList.Item(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(index).OffTime.Enable
                    .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                    .Hour = sourceList.Item(index).OffTime.Hour
                    .Minute = sourceList.Item(index).OffTime.Minute
                End With
            End With
            tempList.Add(tempItem)
        Next
        Return tempList
    End Function
    ''' <summary>
    ''' Uses the same create-if-Nothing pattern as ConvertItem, then copies the enable flag and the
    ''' on and off times field by field into dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, password and password-enable flag unchanged into dest, creating dest
    ''' when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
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
