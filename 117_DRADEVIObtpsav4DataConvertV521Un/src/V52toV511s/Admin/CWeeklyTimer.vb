' Copies the weekly timer admin settings from one V521 object into another, field by field.
' ConvertItem is the entry point. It copies the enable flag and the permissions itself and hands
' the timer list, lunch time and overtime parts to ConvertList, ConvertLunchTime and
' ConvertOverTime. Each converter takes a ByRef dest: pass Nothing to get a new object, or pass an
' existing one to have it filled in place. Either way the filled object is also returned. No timer
' list, lunch time or overtime object is taken from the source; values go into dest's own objects
' or into new ones.
Namespace V52toV511s.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        ' When dest is Nothing a new instance is made here, and because dest is ByRef the caller's
        ' variable receives that instance too.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer()

        With dest
            .IsEnable = source.IsEnable
            '週間タイマー設定情報 
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list still gives dest a new empty collection rather than the
                ' source's own collection. source.WeeklyTimerSettingList must not be Nothing,
                ' because its Count is read first.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                ' A non-empty list is rebuilt item by item, so dest never holds the source
                ' collection itself.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            '昼休み時間設定情報 
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            '残業時間設定情報 
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            'パーミッション設定情報 
            .Permission.FaxPrint = source.Permission.FaxPrint
            ' Both permission values are written into the Permission object dest already has, not
            ' a new one, so that object must exist on dest before the call.
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Builds a new collection with one new setting per source entry, in source order. Each copies
    ''' the enable flag, the week value, and the on and off times: enable, GMT direction, hour and
    ''' minute. A source with no entries returns an empty collection; sourceList itself must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        For i = 0 To sourceList.Count - 1
            Dim lunch As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With lunch
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' The nested With blocks write into the OnTime and OffTime objects the new setting
                ' exposes rather than replacing them, so those objects must exist once the setting
                ' is constructed.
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
            destList.Add(lunch)
        Next

        Return destList
    End Function
    ''' <summary>
    ''' Copies the enable flag and both on and off times into dest. ConvertItem passes its own
    ''' LunchTime property as dest, so an existing lunch time object is filled in place and a
    ''' missing one is created here. VB writes a ByRef property argument back after the call.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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
    ''' Copies the enable flag, the password and the password-enable flag without any
    ''' transformation, so the password text moves over unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime()

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
