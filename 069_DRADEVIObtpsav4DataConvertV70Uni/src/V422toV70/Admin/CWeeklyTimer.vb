' Converts a weekly power timer admin setting from the V422 data objects to the V70 ones, field by
' field. ConvertItem fills or creates the destination. It hands the per-day schedule list to
' ConvertList, and the lunch and overtime sub-settings to ConvertLunchTime and ConvertOverTime.
' For those two it passes the destination's current sub-objects, so existing ones are filled in
' place. Each method returns the object it filled, and the methods keep no state between calls.
Imports System
Imports System.Collections.Generic

Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace V422toV70.Admin

    ''' <summary>
    ''' class Weekly Timer Converter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

#Region "Methods Public"
        ''' <summary>
        ''' Convert CWeeklyTimer
        ''' </summary>
        ''' <param name="source"> Converted CWeeklyTimer</param>
        ''' <param name="dest">Original CWeeklyTimer</param>
        ''' <returns> returnValue as CWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When the caller passes Nothing, a new V70 object is created, and because dest is
            ' ByRef the caller's variable receives it too. Otherwise the existing object is
            ' overwritten in place, and any V70 fields not copied below keep their values.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer()

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty collection without calling ConvertList,
                ' and a non-empty one gets a newly built collection, so the list dest held before
                ' is replaced either way. Count is read directly, so the source list must not be
                ' Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed as the target so an existing
                ' object is reused. Assigning the return value back also covers the case where it
                ' was Nothing and ConvertLunchTime had to create one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)    'R9.0
                ' Same pattern as LunchTime: an existing OverTime is reused, or a new one is
                ' created and assigned.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)    'R9.0
                ' Permission is not replaced; only its two print flags are written through. It
                ' must therefore already exist on dest, including a dest that was just constructed
                ' above.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

#End Region

        ''' <summary>
        ''' Convert Weekly Timer List
        ''' </summary>
        ''' <param name="sourceList"> Converted Weekly Timer List </param>
        ''' <returns> Function return value as CWeeklyTimerSettingCollection </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                        ) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim retdata As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds one new V70 setting per source entry in the same order, so index i of the
            ' result matches index i of the source. An empty source gives an empty collection.
            For i = 0 To sourceList.Count - 1
                ' Each item is freshly constructed, and its OnTime and OffTime are written through
                ' rather than assigned, so the V70 constructor must provide both. Only Enable,
                ' GmtDirection, Hour and Minute are copied, with no range checks.
                Dim item As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                item.IsEnable = sourceList(i).IsEnable
                item.Week = sourceList(i).Week
                With item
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

                retdata.Add(item)
            Next

            Return retdata
        End Function

        ''' <summary>
        ''' Convert Lunch Collection
        ''' </summary>
        ''' <param name="source"> Converted Lunch Collection </param>
        ''' <param name="dest"> Original Lunch Collection </param>
        ''' <returns> Function return value as CLunchTime </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime _
        ) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As in ConvertItem, Nothing yields a new object that also reaches the caller through
            ' the ByRef argument.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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
        ''' Convert Over Collection
        ''' </summary>
        ''' <param name="source"> Converted Over Collection </param>
        ''' <param name="dest"> Original Over Collection </param>
        ''' <returns> Function return value as COverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime _
             ) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime()

            ' The overtime password and its enable flag are copied unchanged, without validation.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
