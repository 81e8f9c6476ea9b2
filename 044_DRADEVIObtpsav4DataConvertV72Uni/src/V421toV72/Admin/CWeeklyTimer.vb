' Copies an administrator weekly-timer setting from the V421 data object into the V72 data object,
' field by field. ConvertItem is the entry point: it fills the destination's own fields, builds
' the schedule list with ConvertList, and hands the lunch-time and overtime sub-objects to
' ConvertLunchTime and ConvertOverTime, storing each result back on the destination. The methods
' that take a ByRef dest reuse the object they are given and create a new one only when it is
' Nothing, so the caller's variable ends up pointing at the returned object. No state is kept
' between calls.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent

Namespace V421toV72.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' The returned object is the same reference as dest after the call; a caller that passes
        ''' an existing object has it updated in place rather than replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V421.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            With source
                If dest Is Nothing Then
                    dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
                End If

                With dest
                    .IsEnable = source.IsEnable
                    ' Either branch replaces the destination list instead of merging into it, so
                    ' entries already on dest are dropped; an empty source gives an empty
                    ' collection, the same result ConvertList would give for zero items.
                    If source.WeeklyTimerSettingList.Count = 0 Then
                        .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                    Else
                        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                    End If
                    ' Passing the existing .LunchTime as the ByRef argument lets the sub-object be
                    ' filled in place, or created if it is Nothing; the assignment then stores
                    ' that same reference back.
                    .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                    .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                    ' Only FaxPrint and PcPrint are carried over; the destination's Permission
                    ' object is used directly, so it must already exist.
                    With .Permission
                        .FaxPrint = source.Permission.FaxPrint
                        .PcPrint = source.Permission.PcPrint
                    End With
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one new item per source entry, in source order, so a
        ''' 7-entry list yields 7 items at the same indexes. Week, IsEnable and every field of the
        ''' on and off times are copied as-is, with no range check on Hour or Minute.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V421.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim destList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            destList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With sourceList
                For i = 0 To .Count - 1
                    ' A fresh item on each pass keeps the entries from sharing one object.
                    destItem = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    destItem.IsEnable = sourceList(i).IsEnable
                    destItem.Week = sourceList(i).Week

                    With destItem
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
                    destList.Add(destItem)
                Next
            End With
            Return destList
        End Function

        ''' <summary>
        ''' Same reuse-or-create pattern as ConvertItem; copies IsEnable plus Enable, GmtDirection,
        ''' Hour and Minute of both the on and off times unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V421.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With source
                If dest Is Nothing Then
                    dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Same reuse-or-create pattern; the password and its enable flag are copied unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V421.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            With source
                If dest Is Nothing Then
                    dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
                End If

                With dest
                    .IsEnable = source.IsEnable
                    .Password = source.Password
                    .IsPasswordEnable = source.IsPasswordEnable
                End With

            End With

            Return dest
        End Function
    End Class
End Namespace
