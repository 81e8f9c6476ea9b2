' Copies weekly timer admin settings from the V42 data object into the V72 data object.
' ConvertItem is the entry point: it fills a destination the caller passes in, or a new one, and
' rebuilds the per-day setting list through ConvertList. It passes the destination's own LunchTime
' and OverTime children to ConvertLunchTime and ConvertOverTime, which fill them in place or
' create them when absent, and assigns the result back. Permission flags are copied directly.
' Every method is shared and keeps no state between calls.
Option Explicit On
Option Strict On
Imports V4_DC_V72_UtoU_Unity = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V42toV72.Common
Imports V4_DC_V72_UtoU_UserAuth = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V42toV72.UserAuth

Namespace V42toV72.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Weekly Timer Object 
    ''' </summary>
    Public Shared Function ConvertItem(source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer,
                                        ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
        '--Create Instance
        If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest
            .IsEnable = source.IsEnable

            ' Count is read without a null check, so source.WeeklyTimerSettingList must not be
            ' Nothing. Both branches assign a new collection, so any list dest already held is
            ' always replaced, even when the source has no entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' ConvertLunchTime reuses dest's existing LunchTime when there is one and creates it
            ' only when it is Nothing. The returned object is the same one it filled, so assigning
            ' it back keeps dest consistent either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written into without being created here, so dest.Permission and
            ' source.Permission must both be non-null.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Weekly Timer Weekly Time Object 
    ''' </summary>
    Public Shared Function ConvertList(sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Builds a new V72 collection with one new setting per source entry in the same order, so
        ' entry i of the source becomes entry i of the result.
        Dim i% = 0
        Dim objDest As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For i = 0 To sourceList.Count - 1
            Dim objTemp As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            objTemp.IsEnable = sourceList(i).IsEnable
            objTemp.Week = sourceList(i).Week

            With objTemp

                ' The new setting's OnTime and OffTime are written field by field without being
                ' created, so the V72 setting must already hold non-null time objects. The source
                ' entry's times must be non-null too.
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

            objDest.Add(objTemp)
        Next

        Return objDest
    End Function

    ''' <summary>
    ''' Lunch Time Object 
    ''' </summary>
    Public Shared Function ConvertLunchTime(source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                            ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
        '--Create Instance
        If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Copies the enable flag and both time points field by field into dest, creating dest
        ' first when it is Nothing. The object returned is the same one the ByRef argument now
        ' refers to.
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
    ''' Over Time Object 
    ''' </summary>
    Public Shared Function ConvertOverTime(source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime,
                                            ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
        '--Create Instance
        If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Copies the overtime flag, password and password flag unchanged; no other overtime field
        ' is touched.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
