' Copies a V72 weekly timer setting into the V67 model of the same setting, field by field.
' ConvertItem is the entry point: it fills the target, hands the per-day list to ConvertList and
' the lunch and overtime parts to ConvertLunchTime and ConvertOverTime, then copies the print
' permissions itself. The item converters take the target ByRef and create it only when it is
' Nothing, so a caller can either pass an existing object to be overwritten or pass Nothing and
' use the returned one. Every source object and its nested parts are read without null checks, so
' they must all be set.
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV67.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' WeeklyTimer Item Convert
    ''' </summary>
    ''' <param name="source">V72WeeklyTimer</param>
    ''' <param name="dest">V67WeeklyTimer</param>
    ''' <returns>V67WeeklyTimer</returns>
    Public Shared Function ConvertItem(ByVal source As V72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V67.Device.AdminSetting.Permanent.CWeeklyTimer) As V67.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, the new object also replaces the caller's variable, so the caller
        ' sees it whether it uses the return value or its own argument.
        If dest Is Nothing Then
            dest = New V67.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Either branch replaces dest's list with a new collection instead of merging into it,
            ' so entries the target held before are dropped, and an empty source gives an empty
            ' list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The target's current LunchTime goes in as the object to fill; if it is Nothing the
            ' helper creates one, and the result is stored back, so the property ends up set
            ' either way.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is filled in place and never created here, so dest.Permission must
            ' already exist.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' WeeklyTimer Collection Convert
    ''' </summary>
    ''' <param name="sourceList">V72WeeklyTimerCollection</param>
    ''' <returns>V67WeeklyTimerCollection</returns>
    Public Shared Function ConvertList(ByVal sourceList As V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        Dim destList As New V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Walks the source by index and appends, so order is kept: three source days give three
        ' target entries at positions 0, 1 and 2.
        For index = 0 To sourceList.Count - 1
            Dim destElement As New V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            destElement.IsEnable = sourceList.Item(index).IsEnable
            destElement.Week = sourceList.Item(index).Week

            With destElement
                ' OnTime and OffTime are written into the objects a new setting already holds, so
                ' the V67 setting must create them when constructed.
                With .OnTime
                    .Enable = sourceList.Item(index).OnTime.Enable
                    .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                    .Hour = sourceList.Item(index).OnTime.Hour
                    .Minute = sourceList.Item(index).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(index).OffTime.Enable
                    .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                    .Hour = sourceList.Item(index).OffTime.Hour
                    .Minute = sourceList.Item(index).OffTime.Minute
                End With
            End With

            destList.Add(destElement)
        Next

        Return destList

    End Function

    ''' <summary>
    ''' LunchTime Item Convert
    ''' </summary>
    ''' <param name="source">V72LunchTime</param>
    ''' <param name="dest">V67LunchTime</param>
    ''' <returns>V67LunchTime</returns>
    Public Shared Function ConvertLunchTime(ByVal source As V72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V67.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V67.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same ByRef create-if-missing rule as ConvertItem; the on and off times are filled into
        ' dest's existing sub-objects.
        If dest Is Nothing Then
            dest = New V67.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' OverTime Item Convert
    ''' </summary>
    ''' <param name="source">V72OverTime</param>
    ''' <param name="dest">V67OverTime</param>
    ''' <returns>V67OverTime</returns>
    Public Shared Function ConvertOverTime(ByVal source As V72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V67.Device.AdminSetting.Permanent.Parameter.COverTime) As V67.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Overtime carries its password and password switch through unchanged.
        If dest Is Nothing Then
            dest = New V67.Device.AdminSetting.Permanent.Parameter.COverTime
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
