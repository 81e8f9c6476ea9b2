Imports System
Imports System.Collections.Generic
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V65toV612.Admin
    ''' <summary>
    ''' Copies the weekly power timer from the V65 data model into the V612 types field by field.
    ''' Values are carried over as stored, with no rescaling.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert Weekly Timer Setting
        ''' </summary>
        ''' <param name="source">Source Data (V65)</param>
        ''' <param name="dest">Destination Data (V612)</param>
        ''' <returns>New Convert Data (V612)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V65.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As V612.Device.AdminSetting.Permanent.CWeeklyTimer) As V612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A caller may pass an existing V612 object to fill, and any field not set below keeps
            ' its previous value. With Nothing, a fresh object is made and also written back
            ' through the ByRef parameter.
            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission must not
            ' be Nothing. dest.Permission must already exist, because it is filled in place rather
            ' than created here.
            With dest

                ' Is Enable Weekly Timer
                .IsEnable = source.IsEnable

                ' Week list
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list still gives a new, empty collection, so any list
                    ' already held by dest is replaced rather than kept.
                    .WeeklyTimerSettingList = New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' Setting
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Lunch Time
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Over Time
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                With .Permission

                    ' Enable/Disable Access from Fax
                    .FaxPrint = source.Permission.FaxPrint

                    ' Enable/Disable Access from PC
                    .PcPrint = source.Permission.PcPrint

                End With

            End With

            ' This is the same instance left in dest, so using the return value and using the
            ' ByRef argument give the same object.
            Return dest

        End Function

        ''' <summary>
        ''' Convert Week List
        ''' </summary>
        ''' <param name="sourceList">Source Data (V65)</param>
        ''' <returns>New Convert Data (V612)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim ltCol As V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing

            Dim intIndex As Integer = 0

            'Get number of Week List
            Dim intListCount As Integer = sourceList.Count
            Dim ltItem As V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing

            ' Order is kept: entry i of the source becomes entry i of the result. With Count 0 the
            ' loop runs 0 To -1, which does nothing, and an empty collection is returned.
            ltCol = New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Loop and convert data
            For intIndex = 0 To intListCount - 1

                ' A new item is made for each entry, so the result holds no references to the
                ' source items. Its OnTime and OffTime are filled in place and must exist after
                ' construction.
                ltItem = New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' Convert WeekTimerSetting from v65 to v612
                With ltItem

                    ' Is Enable Weekly
                    .IsEnable = sourceList.Item(intIndex).IsEnable()

                    ' Week Day
                    .Week = sourceList.Item(intIndex).Week()

                    ' On Time
                    With .OnTime
                        ' GmtDirection, Hour and Minute are copied as stored with no time-zone
                        ' shift, so an on time of 7:30 stays 7:30.
                        .Enable = sourceList.Item(intIndex).OnTime.Enable()
                        .GmtDirection = sourceList.Item(intIndex).OnTime.GmtDirection()
                        .Hour = sourceList.Item(intIndex).OnTime.Hour()
                        .Minute = sourceList.Item(intIndex).OnTime.Minute()
                    End With

                    ' Off Time
                    With .OffTime
                        .Enable = sourceList.Item(intIndex).OffTime.Enable()
                        .GmtDirection = sourceList.Item(intIndex).OffTime.GmtDirection()
                        .Hour = sourceList.Item(intIndex).OffTime.Hour()
                        .Minute = sourceList.Item(intIndex).OffTime.Minute()
                    End With

                    ' Add to list
                    ltCol.Add(ltItem)

                End With

            Next

            Return ltCol
        End Function

        ''' <summary>
        ''' Convert Lunch Time
        ''' </summary>
        ''' <param name="source">Source Data (V65)</param>
        ''' <param name="dest">Destination Data (V612)</param>
        ''' <returns>New Convert Data (V612)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V65.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As V612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As in ConvertItem, an existing dest is updated in place. Its OnTime and OffTime must
            ' already exist because they are not created here.
            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                ' Enable/Disable LunchTime
                .IsEnable = source.IsEnable

                ' On Time
                With .OnTime
                    .Enable = source.OnTime.Enable()
                    .GmtDirection = source.OnTime.GmtDirection()
                    .Hour = source.OnTime.Hour()
                    .Minute = source.OnTime.Minute()
                End With

                ' Off time
                With .OffTime
                    .Enable = source.OffTime.Enable()
                    .GmtDirection = source.OffTime.GmtDirection()
                    .Hour = source.OffTime.Hour()
                    .Minute = source.OffTime.Minute()
                End With

            End With

            'Return converted object
            Return dest

        End Function

        ''' <summary>
        ''' Convert Over Time
        ''' </summary>
        ''' <param name="source">Source Data (V65)</param>
        ''' <param name="dest">Destination Data (V612)</param>
        ''' <returns>New Convert Data (V612)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V65.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As V612.Device.AdminSetting.Permanent.Parameter.COverTime) As V612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' Password and IsPasswordEnable are copied independently, so a stored password carries
            ' over even when IsPasswordEnable is False.
            With dest

                ' Enable/Disable Over Time
                .IsEnable = source.IsEnable

                ' Password
                .Password = source.Password

                ' Enable/Disable Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function
    End Class
End Namespace
