' Converts a V41 weekly timer setting into its V69 form by copying fields one by one. ConvertItem
' is the entry point. It sets the top-level flag and the permission flags itself, and hands the
' day list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime. The item
' helpers share one pattern: a ByRef dest is created when it is Nothing, filled in place, and also
' returned, so callers can use either the argument or the result. Values such as hours, minutes
' and GMT direction are copied without any range or consistency check.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V41toV69.Common

Namespace V41toV69.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' The source must not be Nothing; only dest may be. When a dest is given, its flag and its
        ''' lunch time, overtime and permission sub-objects are overwritten in place. The day list
        ''' is always replaced with a new collection.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer _
                                ) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch stores a new collection, so entries already in dest are dropped
                ' rather than merged. An empty source gives an empty V69 list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime is passed ByRef so it is reused when present. If it is
                ' Nothing, the helper creates one and this assignment stores it back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Edits the Permission instance that dest already holds instead of creating a new
                ' one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V69 collection with one new item per source entry, in source order. For
        ''' example, a three-entry V41 list yields three V69 items at indexes 0 to 2. No source
        ''' object is placed in the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim list As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim item As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' The new item's nested OnTime and OffTime objects are not replaced; only
                    ' their fields are set from the matching source entry.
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
                list.Add(item)
            Next
            Return list
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                ) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime _
                                ) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Uses the same create-if-Nothing rule as ConvertItem. The password and its enable
            ' flag are copied exactly as given.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime()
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
