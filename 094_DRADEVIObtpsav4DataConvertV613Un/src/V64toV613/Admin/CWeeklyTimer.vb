' Copies a V64 weekly timer object into its V613 counterpart field by field, without changing any
' value. ConvertItem is the entry point. It fills or creates the destination, rebuilds the per-day
' setting list through ConvertList, and hands the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime, which follow the same fill-or-create pattern. Nested
' objects such as OnTime, OffTime and Permission are written into rather than created, so they
' must already exist on the destination objects. Every source object that is reached must be
' non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common


Namespace V64toV613.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest in place and also returns it. Passing Nothing makes the method create a new
        ''' V613 object, which the caller receives both through the ByRef argument and the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give the destination a new collection, so any settings dest held
                ' before are replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the existing .LunchTime lets the helper reuse that object. VB writes a
                ' ByRef property argument back on return, and the result is also assigned here, so
                ' the property ends up holding the filled object either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim destList As New CWeeklyTimerSettingCollection
            ' Builds a new list in the source's order. An empty source gives an empty list,
            ' because the loop runs from 0 to -1 and makes no pass.
            For index = 0 To sourceList.Count - 1
                Dim item As New CWeeklyTimerSetting
                item.IsEnable = sourceList(index).IsEnable
                item.Week = sourceList(index).Week

                With item
                    ' Times are copied as raw Hour, Minute and GmtDirection values, with no range
                    ' check and no time-zone shift.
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
                destList.Add(item)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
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
