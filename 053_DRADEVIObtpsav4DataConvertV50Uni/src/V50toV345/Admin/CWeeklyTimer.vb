' Converts the V50 weekly timer admin setting into its V345 counterpart by copying each value
' across. ConvertItem is the entry point. It fills or creates the destination timer and rebuilds
' the setting list through ConvertList. It then hands the lunch-time and overtime blocks to
' ConvertLunchTime and ConvertOverTime, which fill the destination's existing sub-objects or
' create new ones. All three helpers follow the same pattern of creating the target when it is
' Nothing, copying values and returning it, and the source and each nested source object they read
' must be non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DataObjectV50Permanent = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DataObjectV345Permanent = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent

Namespace V50toV345.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV50Permanent.CWeeklyTimer, ByRef dest As DataObjectV345Permanent.CWeeklyTimer) As DataObjectV345Permanent.CWeeklyTimer
            ' dest is ByRef, so when it arrives as Nothing the caller's variable ends up holding
            ' the new object as well as receiving it as the return value.
            If (dest Is Nothing) Then
                dest = New DataObjectV345Permanent.CWeeklyTimer
            End If
            With dest
                '20080512 Add S
                .IsEnable = source.IsEnable
                ' The list is always replaced, never merged, so any entries already in dest are
                ' dropped. An empty source gets a fresh empty collection, the same result
                ' ConvertList would give for it.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV345Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in, so it is filled in place when
                ' present and a new one is created only when it is Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Builds a new collection with one V345 setting per source entry, in the same order; an
        ''' empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV345Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iIndex As Integer = 0
            Dim destList As New DataObjectV345Permanent.Parameter.CWeeklyTimerSettingCollection()

            For iIndex = 0 To sourceList.Count - 1
                Dim addWeeklyTimerSetting As New DataObjectV345Permanent.Parameter.CWeeklyTimerSetting
                With addWeeklyTimerSetting
                    .IsEnable = sourceList(iIndex).IsEnable
                    .Week = sourceList(iIndex).Week
                    ' OnTime and OffTime are filled in place on the freshly constructed setting,
                    ' so this relies on the setting creating both time objects itself.
                    With .OnTime
                        .Enable = sourceList(iIndex).OnTime.Enable
                        .GmtDirection = sourceList(iIndex).OnTime.GmtDirection
                        .Hour = sourceList(iIndex).OnTime.Hour
                        .Minute = sourceList(iIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iIndex).OffTime.Enable
                        .GmtDirection = sourceList(iIndex).OffTime.GmtDirection
                        .Hour = sourceList(iIndex).OffTime.Hour
                        .Minute = sourceList(iIndex).OffTime.Minute
                    End With
                End With
                destList.Add(addWeeklyTimerSetting)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and both on/off times. The times are filled in place, so dest,
        ''' whether passed in or created here, must carry OnTime and OffTime objects.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password-enable flag unchanged into dest,
        ''' creating dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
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
