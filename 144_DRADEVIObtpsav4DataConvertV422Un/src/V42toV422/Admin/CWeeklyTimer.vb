' Converts a V42 weekly timer admin setting into its V422 counterpart. ConvertItem is the entry
' point: it delegates the per-day list to ConvertList and the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime, then copies the permission flags. Each helper that takes a
' destination reuses it when given and creates one only when Nothing is passed. Values are copied
' unchanged, with no range checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422


Namespace V42toV422.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Because dest is ByRef, a Nothing argument is replaced in the caller's variable as well as
    ''' returned; a non-Nothing dest is updated in place, so members not set here keep their earlier
    ''' values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty source list gives a brand new empty collection, so entries dest already
            ' held are dropped rather than kept.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime is passed as the destination and reused when present;
            ' assigning the result back matters when the property was Nothing and a new object had
            ' to be made.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not replaced; only FaxPrint and PcPrint are overwritten on the object
            ' dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one fresh setting per source entry in the same order, e.g.
    ''' three entries at indexes 0 to 2 give three V422 entries at those indexes; an empty source
    ''' gives an empty collection since the loop bound is -1.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim settingListDest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For index = 0 To sourceList.Count - 1
            'データ作成し追加
            Dim setting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With setting
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week

                With .OnTime
                    .Enable = sourceList(index).OnTime.Enable
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    .Hour = sourceList(index).OnTime.Hour
                    .Minute = sourceList(index).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(index).OffTime.Enable
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    .Hour = sourceList(index).OffTime.Hour
                    .Minute = sourceList(index).OffTime.Minute
                End With

            End With

            settingListDest.Add(setting)
        Next

        Return settingListDest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' The password and its enable flag are copied as given, without validation.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime()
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
