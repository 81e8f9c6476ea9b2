' Fills a V32 weekly timer from a V64 one: the enable flag, the per-day on/off settings, the
' lunch-break window, the overtime settings and two print permissions. ConvertItem drives the work
' and calls ConvertList, ConvertLunchTime and ConvertOverTime. The helpers that take a ByRef
' destination reuse the object already there and create one only when it is Nothing, while
' ConvertList always builds a new collection. Callers may pass Nothing for dest and read the
' result either from the return value or from the argument.
Imports DRADEVIO.bt.psa.v3

Namespace V64toV32.Admin
''' <summary>
''' Converts the weekly power-on/off timer from the V64 layout to the V32 layout. This covers the
''' lunch break, overtime and print permissions.
''' </summary>
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' The Count = 0 branch gives the same result ConvertList would, a new empty
            ' collection. In both cases any settings list already on dest is replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime of dest is passed in, so it is updated in place. If it is
            ' Nothing, ConvertLunchTime creates it, and the assignment stores the result back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are copied; dest.Permission must already exist.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                                                               As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim objDestinationList As New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objDestination As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Walks indexes 0 to Count - 1 and turns each V64 setting into a new V32 setting, so the
        ' output has the same count and order as the source.
        While i <= sourceList.Count - 1

            objDestination = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With objDestination
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are copied field by field into sub-objects the new V32
                ' setting already holds, with no range check on Hour or Minute.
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

            objDestinationList.Add(objDestination)
            i = i + 1

        End While

        Return objDestinationList

    End Function

    ''' <summary>
    ''' Reuses dest when one is given and copies the enable flag and both times field by field.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, the password and the password flag unchanged into dest, which is
    ''' reused or created.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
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
