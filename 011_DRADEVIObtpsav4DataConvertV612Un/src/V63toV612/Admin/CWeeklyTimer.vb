' Converts weekly timer administration settings from the V63 data objects to the V612 ones, field
' by field. ConvertItem is the entry point. It fills the V612 object the caller passes, or a new
' one when the caller passes Nothing, and hands the schedule list, lunch time and overtime parts
' to ConvertList, ConvertLunchTime and ConvertOverTime. The item converters take the destination
' ByRef and also return it, so a caller can either reuse an existing object or build one from
' Nothing. ConvertList always builds a fresh collection.
Imports DataObjectV63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Namespace V63toV612.Admin
''' <summary>
''' CWeeklyTimer
''' </summary>
Public Class CWeeklyTimer
    '----------------------------------------------------------
    '関数名     ：CWeeklyTimer
    '機能       ：コンストラクタ
    '----------------------------------------------------------
    Public Sub New()

    End Sub

    '----------------------------------------------------------
    '関数名     ：ConvertItem
    '----------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                          ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, creating it here also updates the caller's variable, so a caller
        ' passing a Nothing variable gets the new object both as the return value and in that
        ' variable.
        If (dest Is Nothing) Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With (dest)

            .IsEnable = source.IsEnable

            ' Either branch gives dest a brand-new collection, so any settings already on dest are
            ' replaced rather than merged. A source with zero entries yields an empty V612 list.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The LunchTime and OverTime objects already on dest are passed in. They are filled in
            ' place when present and created only when Nothing, and the returned object is then
            ' stored back on dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so these two writes rely on dest already carrying a
            ' Permission object.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return (dest)

    End Function
    ''' <summary>
    ''' Builds a new V612 collection with one setting per source entry, in the same index order.
    ''' Each setting gets the enable flag, the week value and the on and off times. An empty source
    ''' gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' OnTime and OffTime are written into rather than assigned, so a newly constructed
                ' CWeeklyTimerSetting must already supply both objects.
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With
            destList.Add(dest)
        Next

        Return (destList)

    End Function
    ''' <summary>
    ''' Copies the lunch break enable flag into dest, creating dest when it is Nothing. It also
    ''' copies the on and off times, each with its enable flag, GMT direction, hour and minute.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If (dest Is Nothing) Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With (dest)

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

        Return (dest)

    End Function
    ''' <summary>
    ''' Copies the overtime enable flag, the password and the password-enable flag into dest
    ''' unchanged, creating dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With (dest)

            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return (dest)

    End Function
End Class
End Namespace
