' Copies a weekly timer admin setting from the V62 data object model into the V611 model, field by
' field, without changing any value. ConvertItem is the entry point. It fills or creates the
' destination and builds a fresh setting list through ConvertList. It then hands the lunch-time
' and over-time parts to ConvertLunchTime and ConvertOverTime, passing the destination's existing
' children so that they are filled in place. Source objects and their nested parts must be
' non-Nothing; only destination objects are created on demand.
Option Strict Off
Option Explicit On

Namespace V62toV611.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing, the new object is written back to the
        ''' caller's variable as well as returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces the destination list rather than merging into it. For a
                ' count of zero, ConvertList would also return an empty collection, since its loop
                ' from 0 to -1 never runs.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime is passed as dest, so an existing child is reused; if it
                ' is Nothing, the helper creates one and the result is assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so the destination must already hold a
                ' Permission object; only the two print flags are copied into it.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one new V611 setting per source entry, in the same order; a
        ''' source of 3 entries is read at indexes 0, 1 and 2. Hour, Minute and GmtDirection are
        ''' copied without range checks.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim nListCount As Integer = 0
            Dim destConverList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destConvert As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            destConverList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For nListCount = 0 To sourceList.Count - 1
                destConvert = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destConvert
                    .IsEnable = sourceList(nListCount).IsEnable
                    .Week = sourceList(nListCount).Week
                    ' OnTime and OffTime are written into rather than assigned, so a newly
                    ' constructed setting must already hold non-Nothing OnTime and OffTime
                    ' objects.
                    With .OnTime
                        .Enable = sourceList(nListCount).OnTime.Enable
                        .GmtDirection = sourceList(nListCount).OnTime.GmtDirection
                        .Hour = sourceList(nListCount).OnTime.Hour
                        .Minute = sourceList(nListCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(nListCount).OffTime.Enable
                        .GmtDirection = sourceList(nListCount).OffTime.GmtDirection
                        .Hour = sourceList(nListCount).OffTime.Hour
                        .Minute = sourceList(nListCount).OffTime.Minute
                    End With
                End With
                destConverList.Add(destConvert)
            Next
            Return destConverList
        End Function
        ''' <summary>
        ''' Same fill-or-create pattern as ConvertItem: the times are copied into dest's existing
        ''' OnTime and OffTime children, which must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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
        ''' Copies the enable flag, the password and the password enable flag unchanged into dest,
        ''' which is created when Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime()

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
