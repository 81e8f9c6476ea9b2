' Copies a V60 weekly timer into the V74 model field by field. ConvertItem sets the top-level
' flag, builds the day-by-day schedule list with ConvertList and hands the lunch-time and overtime
' parts to ConvertLunchTime and ConvertOverTime, storing what each returns. Each of these helpers
' that takes a destination fills it when given one, creates one when given Nothing, and returns
' the object it filled.
Namespace V60toV74.Admin
''' <summary>
''' CWeeklyTimer converter
''' </summary>
Public Class CWeeklyTimer
    '################################################################################
    '# Name       : ConvertItem()
    '# Contents   : CWeeklyTimer converter
    '#            : <CWeeklyTimer>
    '#            :     <source>Source data.</source>
    '#            :     <dest>Destinate data</dest>
    '#            : </CWeeklyTimer>
    '# Date       : 2009/08/24
    '# Update     : 
    '################################################################################
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Passing Nothing gets a new timer; otherwise the caller's object is filled in place and
        ' also returned, so the ByRef argument and the return value are the same instance.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' Both branches give a new collection, and the previous dest list is replaced rather
            ' than merged; the source list must not be Nothing, since Count is read on it.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime goes in ByRef and the return value is assigned back, so an
            ' existing object is reused and a missing one is created and kept.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here: dest must already hold a Permission object, and only
            ' its two print flags are copied.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With
        Return dest
    End Function
    '################################################################################
    '# Name       : ConvertList()
    '# Contents   : CWeeklyTimerSetting collection converter
    '#            : <CWeeklyTimerSettingCollection>
    '#            :     <sourceList>Source data.</sourceList>
    '# Date       : 2009/08/27
    '# Update     : 
    '################################################################################
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim I As Integer = 0
        ' Each source entry becomes a brand-new V74 entry in the same position; for three source
        ' entries the loop runs with I = 0, 1, 2 and returns three entries in that order.
        Dim wDestList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For I = 0 To sourceList.Count - 1
            Dim w As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            w.IsEnable = sourceList(I).IsEnable
            w.Week = sourceList(I).Week
            ' Relies on a new CWeeklyTimerSetting already holding OnTime and OffTime objects; the
            ' four time members are copied one by one, so no V60 time object is shared with the
            ' result.
            With w.OnTime
                .Enable = sourceList(I).OnTime.Enable
                .GmtDirection = sourceList(I).OnTime.GmtDirection
                .Hour = sourceList(I).OnTime.Hour
                .Minute = sourceList(I).OnTime.Minute
            End With
            With w.OffTime
                .Enable = sourceList(I).OffTime.Enable
                .GmtDirection = sourceList(I).OffTime.GmtDirection
                .Hour = sourceList(I).OffTime.Hour
                .Minute = sourceList(I).OffTime.Minute
            End With
            wDestList.Add(w)
        Next

        Return wDestList
    End Function
    '################################################################################
    '# Name       : ConvertLunchTime()
    '# Contents   : LunchTime converter
    '#            : <LunchTime>
    '#            :     <source>Source data.</source>
    '#            :     <object>Destinate data</object>
    '# Date       : 2009/08/27
    '# Update     : 
    '################################################################################
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Fills a supplied object in place or creates one when Nothing; OnTime and OffTime must
        ' already exist on whichever object is used.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    '################################################################################
    '# Name       : ConvertOverTime()
    '# Contents   : OverTime converter
    '#            : <OverTime>
    '#            :     <source>Source data.</source>
    '#            :     <object>Destinate data</object>
    '# Date       : 2009/08/27
    '# Update     : 
    '################################################################################
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Only the enable flag, the password and its enable flag are copied; any other members of
        ' an existing dest keep their values.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
