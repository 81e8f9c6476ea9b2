' Copies a V345 weekly-timer admin setting into the V54 object model. ConvertItem is the entry
' point. It fills or creates the destination, then passes the per-day schedule list to ConvertList
' and the lunch-time and overtime sub-objects to ConvertLunchTime and ConvertOverTime. Each helper
' copies values field by field with no checking or transformation. The ByRef helpers fill a
' supplied destination in place, or create one when handed Nothing, and that new object also
' reaches the caller's variable.
Imports V345s = DRADEVIO.bt.psa.v4.DataObjectV345
Imports Devices = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports Parameter = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports V54s = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DevicesV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports ParameterV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace V345toV54.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' (V345オブジェクト) Weekly Timer　→　(V54オブジェクト) Weekly Timerオブジェクト
    ''' </summary>
    ''' <param name="source">(V345オブジェクト)  Weekly Timer</param>
    ''' <param name="dest">(V54オブジェクト) Weekly Timerオブジェクト</param>
    ''' <returns>(V54オブジェクト) Weekly Timerオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As Devices.CWeeklyTimer,
                                       ByRef dest As DevicesV54.CWeeklyTimer) As DevicesV54.CWeeklyTimer


        ' dest is ByRef, so when the caller passes Nothing the newly created object is written
        ' back to the caller's variable as well as returned. The source must not be Nothing,
        ' because its members are read without a check.
        If dest Is Nothing Then
            dest = New DevicesV54.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches install a fresh collection, so schedule entries already on dest are
            ' discarded rather than merged. A source with 0 entries yields an empty list, which is
            ' the same result ConvertList would give.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New ParameterV54.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing V54 sub-objects are passed as destinations so they are filled in place.
            ' The helpers create new ones only when these are Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest.Permission must already exist. Only the
            ' fax-print and PC-print flags are copied into it.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function


    ''' <summary>
    ''' (V345オブジェクト)　Weekly Timer[]　→　(V54オブジェクト)  Weekly Timer[]
    ''' </summary>
    ''' <param name="sourceList">(V345オブジェクト)　Weekly Timer[]</param>
    ''' <returns>(V54オブジェクト)  Weekly Timer[]</returns>
    Public Shared Function ConvertList( _
    ByVal sourceList As Parameter.CWeeklyTimerSettingCollection) _
    As ParameterV54.CWeeklyTimerSettingCollection
        Dim i As Int32 = 0
        Dim objWeekList As New ParameterV54.CWeeklyTimerSettingCollection
        Dim WeeklyTimerSetting As ParameterV54.CWeeklyTimerSetting

        ' Each pass creates a new V54 entry and appends it, so order is preserved. For example, 7
        ' source days give 7 V54 entries at indexes 0 to 6, and the source items are only read.
        For i = 0 To sourceList.Count - 1
            WeeklyTimerSetting = New ParameterV54.CWeeklyTimerSetting

            With WeeklyTimerSetting
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' On and off times are copied member by member into the time objects the new V54
                ' entry already holds, with the GMT direction travelling alongside the hour and
                ' minute.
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

            objWeekList.Add(WeeklyTimerSetting)
        Next
        Return objWeekList
    End Function

    ''' <summary>
    ''' Follows the same contract as ConvertItem: an existing dest is overwritten in place, and
    ''' Nothing is replaced by a new object that the ByRef caller also receives.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As Parameter.CLunchTime, _
                                            ByRef dest As ParameterV54.CLunchTime) As ParameterV54.CLunchTime
        If dest Is Nothing Then
            dest = New ParameterV54.CLunchTime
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
    ''' The enable flag, the password and the password-enable flag are copied unchanged, using the
    ''' same fill-or-create rule for dest.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As Parameter.COverTime, _
                                           ByRef dest As ParameterV54.COverTime) As ParameterV54.COverTime
        If dest Is Nothing Then
            dest = New ParameterV54.COverTime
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
