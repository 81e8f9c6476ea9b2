' Copies weekly timer admin settings from a V50 object graph into the V612 one, field by field,
' without changing any value. ConvertItem is the entry point: it fills or creates the destination
' and rebuilds the day-by-day setting list through ConvertList. It then passes the lunch-time and
' over-time parts to ConvertLunchTime and ConvertOverTime, which use the same create-if-Nothing
' pattern. Option Strict Off lets the member assignments between the two versions compile with
' implicit conversions that are checked at run time.
Option Strict Off
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V50toV612.Common.CCommon


Namespace V50toV612.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert this data from V50 to V612
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the new object is written back to
            ' the caller's variable as well as returned, while an existing dest is updated in
            ' place; source must not be Nothing, because its members are read without a check.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch gives dest a newly built collection rather than keeping its old
                ' one: an empty source gets an empty list, and ConvertList would also return an
                ' empty list for zero items. A Nothing list would fail at Count.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest.LunchTime is a property passed ByRef, so VB reads it, lets ConvertLunchTime
                ' fill or create it, and writes it back; the returned reference is then assigned
                ' again, and it is the same object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the object dest already holds instead of being
                ' replaced, so it has to exist on dest before this point.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return (dest)

        End Function


        '=========================================
        ' Convert Weekly Timer setting list 
        '=========================================
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objWeeklyTimerSetting As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Items are added in source order, so index i in the result matches index i in
            ' sourceList; with Count 0 the loop body never runs.
            For i = 0 To sourceList.Count - 1
                objWeeklyTimerSetting = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With objWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled on the sub-objects the new entry already
                    ' holds; hour, minute and GMT direction are copied with no range check or
                    ' time-zone adjustment.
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

                destList.Add(objWeeklyTimerSetting)
            Next i

            Return destList

        End Function

        '=========================================
        ' convert lunch time setting
        '=========================================
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As _
            DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same create-if-Nothing rule as ConvertItem; when called from there, the created
            ' object is written back into dest.LunchTime.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

            Return (dest)

        End Function

        '=========================================
        ' convert Over time setting
        '=========================================
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As _
            DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are carried over unchanged, with no encoding or
                ' validation here.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return (dest)

        End Function
    End Class
End Namespace
