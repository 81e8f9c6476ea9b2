' Converts V34 weekly-timer settings to V421. ConvertItem fills dest, creating it when Nothing, in
' this order: the enable flag, the weekly setting list via ConvertList, the lunch and over-time
' blocks via ConvertLunchTime and ConvertOverTime, and the fax and PC print permissions. The
' weekly list is always rebuilt as a new collection. The lunch, over-time and permission objects
' already on dest are reused and written into in place. Each time value is copied as its four
' parts (enable, GMT direction, hour, minute) with no range checks.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV421.Common
Namespace V34toV421.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                         ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) _
                           As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a newly created timer also becomes the caller's object.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' convert  CWeeklyTimerSetting 
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' convert  CLunchTimer 
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' convert  COverTimer 
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' assign Permission property from Source to Destination
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Builds one new V421 setting per source item, keeping source order. For example, three
        ''' source items at indexes 0 to 2 give a three-item collection. An empty source returns an
        ''' empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim list As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim obj As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To source.Count - 1
                obj = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With obj
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week
                    'Convert On
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With
                    'Convert Off
                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With
                End With
                list.Add(obj)
            Next

            Return list
        End Function

        ''' <summary>
        ''' Copies the lunch enable flag and both time points field by field, reusing dest's OnTime
        ''' and OffTime objects.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                     ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                      As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime



            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                'Convert On
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'Convert Off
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
        ''' The password is copied unchanged, together with its enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                     ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                      As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime()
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
