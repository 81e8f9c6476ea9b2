' Copies a V64 weekly-timer admin setting into the V41 object model, field by field. ConvertItem
' is the entry point: it fills the enable flag and print permissions itself and passes the setting
' list, lunch time and overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The
' item-level converters take the destination ByRef, create it only when it is Nothing, and return
' that same object. A caller can therefore pass an existing V41 object to be overwritten in place,
' or pass Nothing and use the return value. The weekly setting list is always rebuilt and never
' reused from the destination.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.V40ToV41.Common

Namespace V64toV41.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' The destination is written in place, so any V41 member not assigned here keeps the value
        ''' the passed-in object already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches yield a fresh V41 collection, and an empty source gives an empty
                ' one. Entries already held by dest are therefore discarded, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime and OverTime objects are passed in so they
                ' are updated in place. If one is Nothing, the helper creates it and this
                ' assignment stores it back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V41 collection with one new item per source entry, in the same index order;
        ''' for example, three source entries give three V41 items at indices 0 to 2. On and off
        ''' times are copied member by member into the sub-objects each new item already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim defList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim defItem As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim i As Integer = 0
            defList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                defItem = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With defItem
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
                defList.Add(defItem)
            Next
            Return defList
        End Function

        ''' <summary>
        ''' Uses the same create-if-Nothing, fill-in-place pattern as ConvertItem, copying the
        ''' enable flag and both time points, including their GMT direction.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime flag and password settings unchanged into the existing or newly
        ''' created destination.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
