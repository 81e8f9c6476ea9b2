' Converts V40 weekly-timer admin settings into their V421 counterparts field by field.
' ConvertItem is the entry point: it fills a destination the caller supplies or one it creates,
' hands the per-day list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime, and copies the permission flags itself. Each ByRef converter creates its
' destination only when it is given Nothing, so existing V421 objects are updated in place and
' also returned.
Imports System

Namespace V40toV421.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' Because dest is ByRef, a Nothing passed in a variable comes back holding the new object,
        ''' and the same object is also the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            If IsNothing(dest) Then
                dest = New bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' WeeklyTimerSettingList 
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = (CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList))

                End If

                ' Passing the .LunchTime property ByRef makes VB copy it in and write it back, so
                ' a lunch object already on dest is reused and filled rather than discarded;
                ' OverTime below works the same way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' PermissionSetting PermissionSetting
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With  ' PermissionSetting
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a fresh V421 collection with one setting per source entry, in the same index
        ''' order; for example, seven source days give seven settings at indexes 0 to 6. The nested
        ''' On and Off times are copied member by member into the new setting's own objects.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                         As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iIndex As Integer = 0                   ' weekly index

            Dim dest As New bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For iIndex = 0 To source.Count - 1
                Dim wkSb As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = _
                New bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With wkSb
                    .IsEnable = source.Item(iIndex).IsEnable
                    .Week = source.Item(iIndex).Week

                    ' OnTime
                    With .OnTime
                        .Enable = source.Item(iIndex).OnTime.Enable
                        .GmtDirection = source.Item(iIndex).OnTime.GmtDirection
                        .Hour = source.Item(iIndex).OnTime.Hour
                        .Minute = source.Item(iIndex).OnTime.Minute
                    End With

                    ' OffTime
                    With .OffTime
                        .Enable = source.Item(iIndex).OffTime.Enable
                        .GmtDirection = source.Item(iIndex).OffTime.GmtDirection
                        .Hour = source.Item(iIndex).OffTime.Hour
                        .Minute = source.Item(iIndex).OffTime.Minute
                    End With
                End With
                dest.Add(wkSb)
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Same create-if-Nothing pattern as ConvertItem; the enable flag and both time points are
        ''' copied field for field with no range checks.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If IsNothing(dest) Then
                dest = New bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest

        End Function

        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                        As bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime

            If IsNothing(dest) Then
                dest = New bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as given, together with its enable flag, without any
                ' transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function
    End Class
End Namespace
