' Copies the weekly timer admin settings from the v3.2 data objects into the v4.1 objects.
' ConvertItem is the entry point. It fills the caller's destination, or a new one, and rebuilds
' the per-day timer list through ConvertList. It hands lunch time and overtime to ConvertLunchTime
' and ConvertOverTime, which update the destination's existing child objects in place and create
' them only when they are Nothing. The permission flags are written field by field onto the
' destination's existing Permission object, which must therefore not be Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports System.Convert
Namespace V32toV41.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The source must not be Nothing, since its members are read without checks. Because dest
        ''' is ByRef, a caller that passes a Nothing variable gets the new object back through that
        ''' variable as well as through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

            'If no destination is specified, create a new object, otherwise update the destination object.
            If (dest Is Nothing) Then _
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace the destination's previous list with a new collection.
                ' ConvertList would also return an empty collection for zero items, because its
                ' loop then runs from 0 to -1.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is handed in so it is updated in place, and
                ' the result is assigned back so a newly created one is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two print flags are copied, onto the Permission object already on the
                ' destination; a Nothing Permission would raise a NullReferenceException here.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function


        ''' <summary>
        ''' The function is used to change V32WeeklyTimerSettingCollection to V41WeeklyTimerSettingCollection
        ''' this shared function with one argument can be used easily, no need to pass the destination object
        ''' </summary>
        ''' <param name="objV20WeeklyTimerSettingCollection">Collection to change</param>
        ''' <returns>CWeeklyTimerSettingCollection object</returns>
        ''' <remarks>CWeeklyTimerSettingCollection object</remarks>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            ' Builds a new collection with one v4.1 item per source item, in source order, so
            ' three source entries give three entries at indexes 0 to 2.
            Dim ntmp As Integer = 0
            Dim _V40WeeklyTimerSettingCollection As New CWeeklyTimerSettingCollection

            For ntmp = 0 To objV20WeeklyTimerSettingCollection.Count - 1
                Dim v40CWeeklyTimerSettingItem As New CWeeklyTimerSetting
                With v40CWeeklyTimerSettingItem
                    .IsEnable = objV20WeeklyTimerSettingCollection(ntmp).IsEnable
                    .Week = objV20WeeklyTimerSettingCollection(ntmp).Week
                    ''OnTimeTimeSetting
                    With .OnTime
                        .Enable = objV20WeeklyTimerSettingCollection(ntmp).OnTime.Enable
                        .GmtDirection = objV20WeeklyTimerSettingCollection(ntmp).OnTime.GmtDirection
                        .Hour = objV20WeeklyTimerSettingCollection(ntmp).OnTime.Hour
                        .Minute = objV20WeeklyTimerSettingCollection(ntmp).OnTime.Minute
                    End With
                    ''OffTimeTimeSetting
                    With .OffTime
                        .Enable = objV20WeeklyTimerSettingCollection(ntmp).OffTime.Enable
                        .GmtDirection = objV20WeeklyTimerSettingCollection(ntmp).OffTime.GmtDirection
                        .Hour = objV20WeeklyTimerSettingCollection(ntmp).OffTime.Hour
                        .Minute = objV20WeeklyTimerSettingCollection(ntmp).OffTime.Minute
                    End With
                End With
                _V40WeeklyTimerSettingCollection.Add(v40CWeeklyTimerSettingItem)
            Next
            Return _V40WeeklyTimerSettingCollection
        End Function

        ''' <summary>
        ''' The function is used to change LunchTime(V32) to LunchTime(V41)
        ''' </summary>
        ''' <param name="objV20LunchTime">LunchTime to change</param>
        ''' <param name="objV23LunchTime">the result object of this method</param>
        ''' <returns>reference to the objV23LunchTime object</returns>
        ''' <remarks>CLunchTime object</remarks>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As CLunchTime) As CLunchTime
            ' Reuses the caller's object when given one, so existing v4.1 fields not copied below
            ' keep their values.
            If (objV23LunchTime Is Nothing) Then _
             objV23LunchTime = New CLunchTime

            With objV23LunchTime
                .IsEnable = objV20LunchTime.IsEnable
                ''OnTimeTimeSetting
                With .OnTime
                    .Enable = objV20LunchTime.OnTime.Enable
                    .GmtDirection = objV20LunchTime.OnTime.GmtDirection
                    .Hour = objV20LunchTime.OnTime.Hour
                    .Minute = objV20LunchTime.OnTime.Minute
                End With
                ''OffTimeTimeSetting
                With .OffTime
                    .Enable = objV20LunchTime.OffTime.Enable
                    .GmtDirection = objV20LunchTime.OffTime.GmtDirection
                    .Hour = objV20LunchTime.OffTime.Hour
                    .Minute = objV20LunchTime.OffTime.Minute
                End With
            End With
            Return objV23LunchTime
        End Function

        ''' <summary>
        ''' The function is used to change OverTime(V32) to OverTime(V41)
        ''' </summary>
        ''' <param name="objV20OverTime">OverTime to change</param>
        ''' <param name="objV23OverTime">the result object of this method</param>
        ''' <returns>reference to the objV23OverTime object</returns>
        ''' <remarks>COverTime object</remarks>
        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As COverTime) As COverTime
            ' Like ConvertLunchTime, this updates the supplied object or creates one, then copies
            ' the three values; the password is copied unchanged.
            If (objV23OverTime Is Nothing) Then _
             objV23OverTime = New COverTime

            With objV23OverTime
                .IsEnable = objV20OverTime.IsEnable
                .Password = objV20OverTime.Password
                .IsPasswordEnable = objV20OverTime.IsPasswordEnable
            End With
            Return objV23OverTime
        End Function

    End Class
End Namespace
