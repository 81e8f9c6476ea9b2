' Converts a V53 weekly timer setting into the V511s model. ConvertItem is the entry point: it
' copies the enable and permission flags directly and hands the schedule list to ConvertList, the
' lunch break to ConvertLunchTime and the overtime block to ConvertOverTime. Each converter with a
' ByRef dest creates it only when it is Nothing and then overwrites its fields, so callers may
' pass an existing object or Nothing. All values are copied unchanged, without validation.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Namespace V53tov511s.Admin
Public Class CWeeklyTimer

#Region "Function"
    ''' <summary>
    ''' A Nothing dest is replaced by a new instance, which the caller receives through the ByRef
    ''' argument as well as the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Count is read before either branch, so source.WeeklyTimerSettingList must not be
            ' Nothing. Both branches give dest a new collection instead of adding to the list it
            ' held.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' dest's current lunch-time object is passed so that it can be filled in place. The
            ' assignment keeps the instance that ConvertLunchTime creates when the object was
            ' Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the fax and PC print permissions are copied, and both Permission objects must
            ' be non-null.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Creates a new collection with one new V511s setting for each source entry, preserving order.
    ''' For example, an input of three entries yields three entries at the same indexes.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim destList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intIdx As Integer = 0

        destList = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For intIdx = 0 To sourceList.Count - 1
            Dim curConvTmp As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            curConvTmp = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With curConvTmp
                .IsEnable = sourceList(intIdx).IsEnable
                .Week = sourceList(intIdx).Week
                ' Hour, Minute and GmtDirection pass through without range checks or time-zone
                ' shifting. OffTime below repeats the same pattern.
                With .OnTime
                    .Enable = sourceList(intIdx).OnTime.Enable
                    .GmtDirection = sourceList(intIdx).OnTime.GmtDirection
                    .Hour = sourceList(intIdx).OnTime.Hour
                    .Minute = sourceList(intIdx).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(intIdx).OffTime.Enable
                    .GmtDirection = sourceList(intIdx).OffTime.GmtDirection
                    .Hour = sourceList(intIdx).OffTime.Hour
                    .Minute = sourceList(intIdx).OffTime.Minute
                End With

            End With
            destList.Add(curConvTmp)
        Next

        Return destList
    End Function
    ''' <summary>
    ''' source, source.OnTime and source.OffTime must be non-null; dest is created only when it is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The overtime enable flag, the password and the password switch are copied verbatim.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
