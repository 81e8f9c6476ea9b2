' Copies a V53 weekly timer admin setting into the V42 form. ConvertItem sets the top-level flags
' itself and hands the timer list, lunch time and overtime to ConvertList, ConvertLunchTime and
' ConvertOverTime. Each of these copies fields of the same name one to one. ConvertItem,
' ConvertLunchTime and ConvertOverTime write into a target the caller supplies and create one only
' when it is Nothing, while ConvertList always builds a new collection. No value is changed or
' range-checked, and the source and its nested parts are read without null checks, so they must
' all be present.
Namespace V53toV42.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Returns the same object it leaves in dest, so a caller may use either one. Source must
        ''' not be Nothing because its members are read directly.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The timer list is always replaced, never merged. An empty source gives a fresh
                ' empty collection, and any other source gives a new collection from ConvertList,
                ' so entries already held by dest are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Because .LunchTime is a property passed ByRef, Visual Basic writes the possibly
                ' newly created object back after the call. Assigning the return value then stores
                ' that same object again, and OverTime on the next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission Setting during Overtime
                With .Permission
                    ' Only FaxPrint and PcPrint are copied, into the Permission object dest
                    ' already holds; that object is not recreated here.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ' Convert .WeeklyTimerSettingList 
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim WeeklyTimerSettingList As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' One V42 entry is created per source entry, in the same order. A seven-entry source
            ' at indices 0 to 6 gives seven items, and an empty source makes the loop run zero
            ' times, returning an empty collection.
            For i = 0 To sourceList.Count - 1
                item = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' On and off times are copied field by field, including GmtDirection, with no
                    ' check on the Hour or Minute range.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                WeeklyTimerSettingList.Add(item)
            Next
            Return WeeklyTimerSettingList
        End Function

        ' Convert .LunchTime 
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ' Convert .OverTime 
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are carried over exactly as stored in the
                ' source.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
