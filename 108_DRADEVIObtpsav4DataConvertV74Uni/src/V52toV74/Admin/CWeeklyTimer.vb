' Converts a V52 weekly-timer admin setting into its V74 form, filling either the destination the
' caller passes or a new one. ConvertItem copies the enable flag and the two permission flags
' itself. It hands the setting list, lunch time and over time to ConvertList, ConvertLunchTime and
' ConvertOverTime. It passes in the destination's current lunch-time and over-time objects so
' those are overwritten in place when they exist. Each helper follows the same pattern: create the
' target only when it is Nothing, then copy field by field.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Imports SourceConfigure = DRADEVIO.bt.psa.v4.DataObjectV52
Imports SourceConfigureParameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter
Imports DestinationConfigure = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DestinationConfigureParameter = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace V52toV74.Admin
Public Class CWeeklyTimer
    ''' <summary>
    '''                       AdminSettingData CWeeklyTimer
    ''' </summary>
    ''' <param name="source">SourceConfigure.Device.AdminSetting.Permanent.CWeeklyTimer</param>
    ''' <param name="dest">DestinationConfigure.Device.AdminSetting.Permanent.CWeeklyTimer</param>
    ''' <returns>DestinationConfigure.Device.AdminSetting.Permanent.CWeeklyTimer</returns>
    Public Shared Function ConvertItem(ByVal source As SourceConfigure.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       , ByRef dest As DestinationConfigure.Device.AdminSetting.Permanent.CWeeklyTimer) As DestinationConfigure.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller hands in a variable holding Nothing, the newly created
        ' timer is written back into that variable as well as returned.
        If dest Is Nothing Then
            dest = New DestinationConfigure.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' objWeeklyTimer refers to the same object as dest, so every assignment through it changes
        ' the object that is returned.
        Dim objWeeklyTimer As DestinationConfigure.Device.AdminSetting.Permanent.CWeeklyTimer = dest

        objWeeklyTimer.IsEnable = source.IsEnable

        '旧機種データは無いので初期化してからコレクションをコピーする
        If source.WeeklyTimerSettingList.Count = 0 Then
            ' Both branches replace the destination's list with a new collection, so entries it
            ' held before are dropped rather than merged. ConvertList would also return an empty
            ' collection for an empty source, so the two branches give the same result for zero
            ' items.
            objWeeklyTimer.WeeklyTimerSettingList = New DestinationConfigureParameter.CWeeklyTimerSettingCollection
        Else
            objWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The result is assigned back because ConvertLunchTime creates a new object when the
        ' destination has no lunch time yet; otherwise it returns the same object after filling
        ' it.
        objWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, objWeeklyTimer.LunchTime)

        objWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, objWeeklyTimer.OverTime)

        ' Permission is not created when missing, unlike LunchTime and OverTime, so the
        ' destination must already hold a Permission object before these two flags are copied.
        objWeeklyTimer.Permission.FaxPrint = source.Permission.FaxPrint
        objWeeklyTimer.Permission.PcPrint = source.Permission.PcPrint


        ' Clearing the local alias does not affect dest, which still refers to the filled object
        ' and is returned next.
        objWeeklyTimer = Nothing

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V74 collection with one new entry per source entry, in the same order. For
    ''' example, three source entries with Week values A, B, C give three items A, B, C. sourceList
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As SourceConfigureParameter.CWeeklyTimerSettingCollection) As DestinationConfigureParameter.CWeeklyTimerSettingCollection

        Dim idx As Integer = 0
        Dim copyList As DestinationConfigureParameter.CWeeklyTimerSettingCollection = New DestinationConfigureParameter.CWeeklyTimerSettingCollection()

        For idx = 0 To sourceList.Count - 1
            ' OnTime and OffTime are filled through With blocks rather than assigned, so a freshly
            ' constructed setting must already provide both sub-objects.
            Dim item As DestinationConfigureParameter.CWeeklyTimerSetting = New DestinationConfigureParameter.CWeeklyTimerSetting()

            item.IsEnable = sourceList(idx).IsEnable
            item.Week = sourceList(idx).Week

            With item.OnTime
                .Enable = sourceList(idx).OnTime.Enable
                .GmtDirection = sourceList(idx).OnTime.GmtDirection
                .Hour = sourceList(idx).OnTime.Hour
                .Minute = sourceList(idx).OnTime.Minute
            End With

            With item.OffTime
                .Enable = sourceList(idx).OffTime.Enable
                .GmtDirection = sourceList(idx).OffTime.GmtDirection
                .Hour = sourceList(idx).OffTime.Hour
                .Minute = sourceList(idx).OffTime.Minute
            End With

            copyList.Add(item)
        Next

        Return copyList

    End Function

    ''' <summary>
    ''' Fills the lunch-time enable flag and both time points (enable, GMT direction, hour, minute),
    ''' creating the destination only when it is Nothing; OnTime and OffTime on it must already
    ''' exist.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As SourceConfigureParameter.CLunchTime _
                                        , ByRef dest As DestinationConfigureParameter.CLunchTime) As DestinationConfigureParameter.CLunchTime

        If dest Is Nothing Then
            dest = New DestinationConfigureParameter.CLunchTime
        End If

        Dim obj As DestinationConfigureParameter.CLunchTime = dest

        obj.IsEnable = source.IsEnable

        With obj.OnTime
            .Enable = source.OnTime.Enable
            .GmtDirection = source.OnTime.GmtDirection
            .Hour = source.OnTime.Hour
            .Minute = source.OnTime.Minute
        End With

        With obj.OffTime
            .Enable = source.OffTime.Enable
            .GmtDirection = source.OffTime.GmtDirection
            .Hour = source.OffTime.Hour
            .Minute = source.OffTime.Minute
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the over-time enable flag, password and password-enable flag, creating the
    ''' destination only when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As SourceConfigureParameter.COverTime _
                                       , ByRef dest As DestinationConfigureParameter.COverTime) As DestinationConfigureParameter.COverTime

        If dest Is Nothing Then
            dest = New DestinationConfigureParameter.COverTime
        End If
        Dim obj As DestinationConfigureParameter.COverTime = dest

        obj.IsEnable = source.IsEnable
        obj.Password = source.Password
        obj.IsPasswordEnable = source.IsPasswordEnable

        Return dest
    End Function

End Class
End Namespace
