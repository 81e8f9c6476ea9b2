' Converts a V51 weekly-timer admin setting into its V69 counterpart, copying values field by
' field. ConvertItem is the entry point: it sets the top-level flag, hands the timer list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, then
' copies the print permissions. Every method that takes dest ByRef creates dest when it is passed
' as Nothing. The new object comes back both through the argument and as the return value, so a
' caller may use either. Sources and their nested parts are read without null checks, so a Nothing
' source raises NullReferenceException.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV69.Common

Namespace V51toV69.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' An existing dest is updated in place rather than replaced, so any V69 fields not copied here
    ''' keep their current values; only the timer list is always swapped for a new collection.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable


            ' Both branches give dest a fresh collection, so entries already in dest are dropped;
            ' an empty source yields an empty list, never Nothing.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current sub-object is passed as dest so it is reused when present; the returned
            ' object is assigned back so the case where it was Nothing is also covered.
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
    ''' Builds a new V69 collection with one new setting per source entry, in source order; for
    ''' example three source entries give three destination entries at indexes 0 to 2. A Nothing
    ''' list raises an exception at Count.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()


        For i = 0 To sourceList.Count - 1
            Dim timer As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With timer
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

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
            destList.Add(timer)

        Next

        Return destList
    End Function

    ''' <summary>
    ''' Overwrites the on and off times of dest with the source values, GMT direction included, with
    ''' no range checks on Hour or Minute.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime


        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If


        With dest
            .IsEnable = source.IsEnable
            ' The password is copied exactly as held in the V51 object, with no transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
