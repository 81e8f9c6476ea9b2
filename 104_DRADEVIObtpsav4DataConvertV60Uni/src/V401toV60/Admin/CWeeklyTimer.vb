' Copies a weekly on/off timer setting from the V401 data object into the V60 data object, field
' by field. ConvertItem is the entry point. It fills or creates the V60 timer and rebuilds the
' per-day setting list through ConvertList. It hands the lunch-time and overtime children to
' ConvertLunchTime and ConvertOverTime, passing dest's current child so that an existing one is
' filled in place. Each helper creates its target when given Nothing and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace V401toV60.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so a caller variable holding Nothing is left pointing at the newly
        ''' created object, which is also the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' The list is always replaced, never merged. An empty source gives a fresh empty
                ' collection, otherwise ConvertList builds a new one, so entries already in dest
                ' are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing .LunchTime ByRef lets the helper fill the existing child in place, or
                ' create one when it is Nothing, and assigning the result keeps the property on
                ' that object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced; its two print flags are written into dest's existing
                ' Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Entries are converted in index order, so the result has the same count and order as
            ' the source; three source days give three new settings at positions 0 to 2.
            For i = 0 To sourceList.Count - 1
                Dim dest As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' Hour, minute and GMT direction are copied without any time conversion.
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
                destList.Add(dest)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password text is copied unchanged, together with whether it is required.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
