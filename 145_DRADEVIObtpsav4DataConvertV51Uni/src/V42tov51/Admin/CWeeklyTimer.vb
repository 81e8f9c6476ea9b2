' Copies the weekly timer admin setting from the v4.2 data objects into their v5.1 counterparts.
' ConvertItem is the entry point: it fills a destination timer, creating one when none is passed.
' It builds a fresh settings collection through ConvertList and hands the lunch-time and over-time
' parts to ConvertLunchTime and ConvertOverTime, which follow the same reuse-or-create rule.
' Sub-objects such as OnTime, OffTime and Permission are written field by field on the objects the
' destination already holds.
Imports Dao = DRADEVIO.bt.psa.v4.DataObjectV42
Imports Dao_new = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42tov51.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a timer created here is also stored in the caller's variable, not
        ''' just returned. Source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission
        ''' are all read without a Nothing check, so they must be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Dao.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Dao_new.Device.AdminSetting.Permanent.CWeeklyTimer) As Dao_new.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New Dao_new.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches give dest a newly made collection, so any entries a reused dest
                ' held are dropped rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Dao_new.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The LunchTime already on dest is passed as the target, so an existing object is
                ' updated in place and a Nothing one is replaced by a new one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not rebuilt here: the two print flags are written into the object
                ' dest already holds.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As Dao.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Dao_new.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim retList As Dao_new.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            retList = New Dao_new.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Entries keep their source order. With three source settings the loop runs for index
            ' 0, 1 and 2 and adds three new items, while an empty source (0 To -1) adds none.
            For index = 0 To sourceList.Count - 1
                Dim newItem As New Dao_new.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With newItem
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    ' OnTime and OffTime are filled field by field on the sub-objects of the newly
                    ' constructed setting rather than being assigned from the source.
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
                retList.Add(newItem)
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Follows the same reuse-or-create rule as ConvertItem. The on and off times are each
        ''' copied as four fields: enable flag, GMT direction, hour and minute.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As Dao.Device.AdminSetting.Permanent.Parameter.CLunchTime,
         ByRef dest As Dao_new.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Dao_new.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New Dao_new.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The over-time flag, password and password-enable flag are copied one to one, and the
        ''' password is carried as given.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As Dao.Device.AdminSetting.Permanent.Parameter.COverTime,
            ByRef dest As Dao_new.Device.AdminSetting.Permanent.Parameter.COverTime) As Dao_new.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New Dao_new.Device.AdminSetting.Permanent.Parameter.COverTime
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
