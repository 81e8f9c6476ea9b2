' Converts a V611 weekly timer admin setting into its V74 counterpart by copying it field by
' field. ConvertItem is the entry point: it fills or creates the destination, rebuilds the
' schedule list through ConvertList, and hands the lunch time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each of those gets the destination's current sub-object,
' so the sub-object is filled in place when it exists and created when it does not. All methods
' are Shared and share no state; they work only on their arguments. The source and its nested
' parts are read without null checks, so they must all be present.
#Region "Imports"

Imports System.Collections.Generic
Imports v611Object = DRADEVIO.bt.psa.v4.DataObjectV611
Imports v74Object = DRADEVIO.bt.psa.v4.DataObjectV74
Imports v74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports NextObject = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent

#End Region

Namespace V611toV74.Admin
    ''' <summary>
    ''' The class of Parameter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

#Region "Convert"

        ''' <summary>
        ''' ConvertWeeklyTimer
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v611Object.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As NextObject.CWeeklyTimer) As NextObject.CWeeklyTimer

            ' A null destination is replaced by a new object, and because dest is ByRef the
            ' caller's variable receives it too. A non-null destination is updated in place and
            ' keeps any members this method does not set.
            If dest Is Nothing Then
                dest = New NextObject.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch gives the destination a new collection, so any schedule entries
                ' already in dest are discarded rather than merged.
                If source.WeeklyTimerSettingList.Count.Equals(0) Then
                    .WeeklyTimerSettingList = New NextObject.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed so an existing object is reused;
                ' if it is null, ConvertLunchTime creates one and this assignment stores it.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written without a null check, so the destination must already hold
                ' a Permission object.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest

        End Function

        ''' <summary>
        ''' WeeklyTimer List
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v611Object.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As NextObject.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New NextObject.Parameter.CWeeklyTimerSettingCollection

            ' Each source item maps to exactly one new V74 setting in the same order, so positions
            ' are preserved: a list of 3 entries gives a collection of 3, with item 0 converted
            ' from item 0. With Count 0 the loop runs from 0 to -1 and does not execute.
            For i = 0 To sourceList.Count - 1

                Dim mWeeklyTimerSetting As New NextObject.Parameter.CWeeklyTimerSetting
                mWeeklyTimerSetting.IsEnable = sourceList.Item(i).IsEnable
                mWeeklyTimerSetting.Week = sourceList.Item(i).Week
                With mWeeklyTimerSetting
                    ' OnTime and OffTime are written into sub-objects the new setting must already
                    ' provide. Only Enable, GmtDirection, Hour and Minute are carried over, and
                    ' hour and minute are not range-checked.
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

                destList.Add(mWeeklyTimerSetting)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Lunch time
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v611Object.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As NextObject.Parameter.CLunchTime) As NextObject.Parameter.CLunchTime

            ' Same create-if-null rule as ConvertItem: the ByRef dest receives the new object, and
            ' an existing one is overwritten field by field.
            If dest Is Nothing Then
                dest = New NextObject.Parameter.CLunchTime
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
        ''' Over time
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v611Object.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As NextObject.Parameter.COverTime) As NextObject.Parameter.COverTime
            ' The password is copied as is, together with the flag that decides whether it
            ' applies; nothing else of the overtime setting is converted.
            If dest Is Nothing Then
                dest = New NextObject.Parameter.COverTime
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
