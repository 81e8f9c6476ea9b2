' Converts a 3.4.5 weekly timer admin setting into its 3.2.2 counterpart, copying each field
' without changing its value. ConvertItem is the entry point: it fills the destination and passes
' the weekly setting list, lunch time and overtime sections to ConvertList, ConvertLunchTime and
' ConvertOverTime. The item converters share one pattern. A ByRef destination is created when it
' is Nothing, then updated in place and also returned, so a caller can pass an existing 3.2.2
' object to refresh it or Nothing to get a new one.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V345toV322.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission are read without
    ''' null checks, so each must be set. When dest is Nothing, the new instance is written back to
    ''' the caller's variable as well as returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                 ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer _
                                 ) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        With source
            If dest Is Nothing Then dest = New DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                '### Common
                '##############################################
                .IsEnable = source.IsEnable
                ' Either branch replaces the collection dest held with a newly built one. With
                ' zero source items ConvertList would also return an empty collection, so the
                ' outcome is the same.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing sub-object is passed ByRef through the property. One that is
                ' present is updated in place, and one that is Nothing is created by the helper
                ' and written back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is not replaced: only its two print flags are copied into the object
                ' dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End With
    End Function

    ''' <summary>
    ''' Builds a fresh collection with one new setting per source entry, in the same order. For
    ''' example, three source settings yield three items, and item i copies IsEnable, Week and the
    ''' on and off times of source item i. An empty source gives an empty collection because the
    ''' loop runs from 0 to -1.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                   ) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim _Item As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            _Item = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With _Item
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' Hour, Minute and the other time fields are copied into the sub-objects of the
                ' new setting as they are, with no range checks.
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

            dest.Add(_Item)
        Next

        Return dest
    End Function

    ''' <summary>
    ''' Follows the same create-if-Nothing, update-in-place pattern as ConvertItem; source and its
    ''' OnTime and OffTime must be non-null.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
        With source
            If dest Is Nothing Then dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                '### Common
                '##############################################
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
        End With
    End Function

    ''' <summary>
    ''' Only these three fields are written, and the password is copied as it is, so any other
    ''' member of an existing dest keeps its value.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                    ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime _
                                    ) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
        With source
            If dest Is Nothing Then dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                '### Common
                '##############################################
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest
        End With
    End Function


End Class
End Namespace
