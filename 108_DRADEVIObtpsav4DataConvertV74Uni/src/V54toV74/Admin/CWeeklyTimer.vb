' Copies a weekly power-timer setting from the V54 data object into the V74 one, field by field.
' ConvertItem is the entry point: it fills or creates the V74 object, hands the schedule list to
' ConvertList and the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, and
' copies the permission flags itself. Each helper follows the same pattern: it creates the
' destination when it is Nothing, writes into it and returns it. Callers may therefore use either
' the ByRef argument or the return value. Every value is assigned as is, without conversion.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

Namespace V54toV74.Admin
Public Class CWeeklyTimer


#Region "Define of Public method"
    ''' <summary>
    ''' V54のDataをV74に格納する
    ''' </summary>
    ''' <param name="source">元Class(V54)</param>
    ''' <param name="dest">先Class(V74)</param>
    ''' <returns>CWeeklyTimer</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer, _
                               ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        'Null check
        If dest Is Nothing Then
            ' A Nothing destination gets a fresh V74 object, so callers can pass Nothing and read
            ' the result from the return value or from the ByRef argument.
            dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            'Set Copy Setting item
            .IsEnable = source.IsEnable
            'Set WeeklyTimerSettingList

            If source.WeeklyTimerSettingList.Count = 0 Then
                ' The schedule list is always replaced, never merged. An empty source yields a new
                ' empty collection, which is the same result ConvertList would give, since its
                ' loop would run from 0 To -1 and add nothing.
                .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's existing LunchTime is passed in so that it is filled in place. If
            ' it is Nothing the helper creates one, and this assignment stores whichever object
            ' comes back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            'Set OverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            'Set Permission
            .Permission.FaxPrint = source.Permission.FaxPrint
            ' Only the FaxPrint and PcPrint permission flags are carried over; the destination's
            ' Permission object is written into directly rather than replaced.
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest

    End Function

    ''' <summary>
    ''' V54のListをV74に格納する
    ''' </summary>
    ''' <param name="sourceList">元Class(V54)</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iCount As Integer = 0
        ' Builds a new collection with one new V74 element per source element, kept in the same
        ' order. For three source entries the loop visits indices 0, 1 and 2, and for zero entries
        ' it returns the empty collection.
        Dim destList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For iCount = 0 To sourceList.Count - 1

            Dim Element As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Element.IsEnable = sourceList(iCount).IsEnable
            Element.Week = sourceList(iCount).Week
            With Element
                ' The on and off times are copied part by part (enable flag, GMT direction, hour,
                ' minute) into the sub-objects the new element already holds, rather than by
                ' assigning whole objects.
                With .OnTime
                    .Enable = sourceList(iCount).OnTime.Enable
                    .GmtDirection = sourceList(iCount).OnTime.GmtDirection
                    .Hour = sourceList(iCount).OnTime.Hour
                    .Minute = sourceList(iCount).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(iCount).OffTime.Enable
                    .GmtDirection = sourceList(iCount).OffTime.GmtDirection
                    .Hour = sourceList(iCount).OffTime.Hour
                    .Minute = sourceList(iCount).OffTime.Minute
                End With

            End With
            destList.Add(Element)

        Next
        Return destList
    End Function

    ''' <summary>
    ''' V54のLunchTimeをV74に格納する
    ''' </summary>
    ''' <param name="source">元Class(V54)</param>
    ''' <param name="dest">先Class(V74)</param>
    ''' <returns>CLunchTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same pattern as ConvertItem: the lunch-time object is created when missing, then every
        ' field is overwritten from the source, so no earlier destination value survives.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' V54のOverTimeをV74に格納する
    ''' </summary>
    ''' <param name="source">元Class(V54)</param>
    ''' <param name="dest">先Class(V74)</param>
    ''' <returns>COverTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                          ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied as they are, with no check that one
            ' agrees with the other.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
