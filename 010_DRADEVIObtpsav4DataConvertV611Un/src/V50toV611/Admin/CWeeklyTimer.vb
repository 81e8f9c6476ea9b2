' Copies a weekly timer admin setting from the V50 data model into the V611 model, one field at a
' time. ConvertItem fills the destination, or creates it when the caller passes Nothing. It builds
' a fresh settings collection through ConvertList and hands the lunch-time and over-time blocks to
' ConvertLunchTime and ConvertOverTime. Those two helpers reuse the destination's existing
' sub-objects when present. Every member is Shared, keeps no state and returns the object it
' filled.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.Common
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V50toV611.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As V50.Device.AdminSetting.Permanent.CWeeklyTimer _
                                            , ByRef dest As V611.Device.AdminSetting.Permanent.CWeeklyTimer) As V611.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, a newly created object is also written back to the caller's
        ' variable.
        If dest Is Nothing Then dest = New V611.Device.AdminSetting.Permanent.CWeeklyTimer()

        With dest
            .IsEnable = source.IsEnable

            ' Either branch replaces the destination's previous list rather than merging into it;
            ' an empty source list gives an empty V611 collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is passed so the helper updates that instance in
            ' place; a new one is made only when it is Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written into, never created here, so the destination must already hold
            ' a Permission object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Creates one new V611 setting per source entry, in source order, and only reads the source.
    ''' Zero entries give an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                        As V611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim x As Integer = 0
        Dim destList As New V611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim detItem As V611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing

        For x = 0 To sourceList.Count - 1
            detItem = New V611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With detItem
                .IsEnable = sourceList(x).IsEnable
                .Week = sourceList(x).Week

                ' OnTime and OffTime are filled in place, so a new CWeeklyTimerSetting must
                ' already provide both sub-objects.
                With .OnTime
                    .Enable = sourceList(x).OnTime.Enable
                    .GmtDirection = sourceList(x).OnTime.GmtDirection
                    .Hour = sourceList(x).OnTime.Hour
                    .Minute = sourceList(x).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(x).OffTime.Enable
                    .GmtDirection = sourceList(x).OffTime.GmtDirection
                    .Hour = sourceList(x).OffTime.Hour
                    .Minute = sourceList(x).OffTime.Minute
                End With
            End With

            destList.Add(detItem)
        Next
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As V50.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                       , ByRef dest As V611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V611.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same in-place pattern as ConvertItem: OnTime and OffTime are not created here and must
        ' already exist on dest.
        If dest Is Nothing Then dest = New V611.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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

    Public Shared Function ConvertOverTime(ByVal source As V50.Device.AdminSetting.Permanent.Parameter.COverTime _
                                            , ByRef dest As V611.Device.AdminSetting.Permanent.Parameter.COverTime) As V611.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Only the enable flag and the password fields are carried over; dest is created when
        ' Nothing and returned after filling.
        If dest Is Nothing Then dest = New V611.Device.AdminSetting.Permanent.Parameter.COverTime()

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
