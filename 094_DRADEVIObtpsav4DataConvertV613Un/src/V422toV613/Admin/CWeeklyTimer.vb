' Copies the weekly on/off timer settings from the V422 data objects into their V613 counterparts.
' ConvertItem is the entry point: it fills a destination that the caller supplies or that it
' creates, hands the per-day list to ConvertList, and hands the lunch-break and overtime blocks to
' ConvertLunchTime and ConvertOverTime. It copies the two permission flags directly. Every method
' is Shared and reads only its source argument, so the converters keep no state between calls and
' can run in any order. Values are copied as they are, and no field is translated here.
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Namespace V422toV613.Admin
    ''' <summary>
    ''' WeeklyTimer情報変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimer情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V613.Device.AdminSetting.Permanent.CWeeklyTimer) As V613.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable. When the caller passes an existing object, that object is
            ' updated in place and returned.
            If dest Is Nothing Then
                dest = New V613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The list is always replaced, never merged, so any entries already in dest are
                ' dropped. An empty source gives a fresh empty collection, which is the same
                ' result ConvertList gives for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed in so ConvertLunchTime can fill it in place; it
                ' allocates a new one only when this is Nothing. The returned object is assigned
                ' back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied; the Permission object already on dest is
                ' kept, not replaced.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' List情報変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim Data As V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Output keeps source order and size: entry i of the source becomes entry i of the
            ' result. For example, seven source days give seven settings in the same sequence.
            For i = 0 To sourceList.Count - 1
                ' Each entry is a new V613 object, so the result shares no setting objects with
                ' the source collection.
                Dim Item As New V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                Item.IsEnable = sourceList.Item(i).IsEnable
                Item.Week = sourceList.Item(i).Week
                ' Week, the on time and the off time are copied field by field, with Enable,
                ' GmtDirection, Hour and Minute taken unchanged from the matching source entry.
                With Item
                    With Item.OnTime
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
                Data.Add(Item)
            Next
            Return Data
        End Function

        ''' <summary>
        ''' LunchTime情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same allocate-if-Nothing pattern as ConvertItem. The on and off times are
            ' copied field by field into the existing OnTime and OffTime of dest.
            If dest Is Nothing Then
                dest = New V613.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' OverTime情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V613.Device.AdminSetting.Permanent.Parameter.COverTime) As V613.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Uses the same allocate-if-Nothing pattern. The password value and its enable flag
            ' are copied as they are.
            If dest Is Nothing Then
                dest = New V613.Device.AdminSetting.Permanent.Parameter.COverTime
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
