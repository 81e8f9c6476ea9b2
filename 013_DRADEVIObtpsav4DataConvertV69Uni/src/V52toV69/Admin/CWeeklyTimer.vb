' Converts the V52 weekly timer admin setting into its V69 counterpart by copying values field by
' field. ConvertItem is the entry point: it fills the destination itself and hands the timer
' entries to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime each take a ByRef
' destination, create it only when it is Nothing, fill it in place and return it. A caller can
' therefore pass an existing object to update, or Nothing to get a new one. No value is
' transformed, and every source sub-object is read without a null check.
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace V52toV69.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Precondition: source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission
        ''' must all be non-null, since each is dereferenced directly.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, and an empty source gives an empty
                ' collection either way, so the destination never keeps entries from a list it
                ' held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime object is passed so that an existing one is updated in
                ' place, while Nothing makes the helper create one; the returned object is then
                ' assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' No Permission object is created here, so dest.Permission must already be
                ' non-null; only the fax and PC print permissions are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim Index As Integer = 0
            Dim DestList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection()
            ' Builds one new setting per source entry in the same order, so three source entries
            ' give three destination entries at indexes 0 to 2; with Count 0 the loop body never
            ' runs and an empty collection is returned.
            For Index = 0 To sourceList.Count - 1
                Dim WeeklyTimerSetting As New CWeeklyTimerSetting()

                With WeeklyTimerSetting
                    .IsEnable = sourceList(Index).IsEnable
                    .Week = sourceList(Index).Week
                    ' OnTime and OffTime are written onto the sub-objects of the freshly created
                    ' setting, so its constructor has to provide them or these assignments fail.
                    With .OnTime
                        .Enable = sourceList(Index).OnTime.Enable
                        .GmtDirection = sourceList(Index).OnTime.GmtDirection
                        .Hour = sourceList(Index).OnTime.Hour
                        .Minute = sourceList(Index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(Index).OffTime.Enable
                        .GmtDirection = sourceList(Index).OffTime.GmtDirection
                        .Hour = sourceList(Index).OffTime.Hour
                        .Minute = sourceList(Index).OffTime.Minute
                    End With

                End With

                DestList.Add(WeeklyTimerSetting)
            Next
            Return DestList
        End Function
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime()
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
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as stored in the source, together with its enable
                ' flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
