' Converts a V74 weekly timer admin setting into its V34 counterpart. ConvertItem is the entry
' point. It fills a caller-supplied or newly created V34 object and hands the timer list, lunch
' time and over-time parts to ConvertList, ConvertLunchTime and ConvertOverTime, which can also be
' called on their own. ConvertItem and the lunch and over-time helpers write into an existing
' destination when one is passed and create one only when it is Nothing. ConvertList always builds
' a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V74toV34.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission members
        ''' are read without null checks, so they must be set. The returned object is the same one
        ''' left in dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V34.Device.AdminSetting.Permanent.CWeeklyTimer) As V34.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then dest = New V34.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace the destination list with a new collection, so settings
                ' already in dest are dropped, not merged; the empty case only skips the loop.
                If source.WeeklyTimerSettingList.Count = 0 Then .WeeklyTimerSettingList = New V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection Else .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                ' Passing dest's current LunchTime lets the helper update that object in place
                ' when it exists and create one only when it is Nothing; OverTime follows the same
                ' pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced: its two flags are written into the object dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Produces one V34 setting per source item, appended in index order, so positions in the
        ''' result match the source list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1 Step 1
                Dim temp As New V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                temp.IsEnable = sourceList.Item(i).IsEnable
                temp.Week = sourceList.Item(i).Week
                With temp
                    ' OnTime and OffTime are filled field by field in the objects the new setting
                    ' already holds, including the GMT direction along with hour and minute.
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
                destList.Add(temp)
            Next i
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then dest = New V34.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As V74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V34.Device.AdminSetting.Permanent.Parameter.COverTime) As V34.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then dest = New V34.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied unchanged.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
