' Copies a weekly timer configuration from the V53 data objects into the V52 data objects; the
' aliases named V34 point at the V53 namespaces and the aliases named V341 at the V52 ones.
' ConvertItem is the entry point: it fills or creates the top-level V52 timer, hands the per-day
' list to ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime,
' then copies the permission flags itself. Each value the code touches is copied unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter
Imports DataObjectV34Admin = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DataObjectV341Admin = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports DataObjectV34Parameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DataObjectV341Parameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V53toV52.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' convert item V53 --> V52
        ''' </summary>
        ''' <param name="source">v53 source</param>
        ''' <param name="dest">v52 source</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34Admin.CWeeklyTimer, ByRef dest As DataObjectV341Admin.CWeeklyTimer) As DataObjectV341Admin.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing the new object reaches the caller's
            ' variable as well as the return value; an existing object is updated in place and
            ' keeps any members not set here.
            If dest Is Nothing Then
                dest = New DataObjectV341Admin.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                'update weeklyTimerSttingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' source.WeeklyTimerSettingList must not be Nothing, or Count throws. Both
                    ' branches give dest a new collection, so old dest entries are dropped and the
                    ' V52 list never shares the V53 list object.
                    .WeeklyTimerSettingList = New DataObjectV341Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest member is passed as the target, so an existing lunch-time
                ' object is reused; VB copies a property passed ByRef back afterwards, and the
                ' result is also assigned here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission and source.Permission must
                ' both already exist or this block throws.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' convert Weekly Timer Setting List V53 --> V52
        ''' </summary>
        ''' <param name="sourceList">v53 source</param>
        ''' <returns>dest V52 object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV34Parameter.CWeeklyTimerSettingCollection) As DataObjectV341Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV341Parameter.CWeeklyTimerSettingCollection

            Dim destItem As DataObjectV341Parameter.CWeeklyTimerSetting
            ' Count - 1 is -1 for an empty list, so nothing is added; three source entries give
            ' three new entries in the same order, indexes 0 to 2.
            For i = 0 To sourceList.Count - 1
                ' A fresh setting per entry keeps V52 items separate from V53 ones; its OnTime and
                ' OffTime are written into, not created, so New must already supply them.
                destItem = New DataObjectV341Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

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
                ' add item
                destList.Add(destItem)
            Next
            Return destList
        End Function
        ''' <summary>
        ''' convert LunchTime V53 --> V52
        ''' </summary>
        ''' <param name="source">v53 source</param>
        ''' <param name="dest">v52 dest</param>
        ''' <returns>dest v52 object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34Parameter.CLunchTime, ByRef dest As DataObjectV341Parameter.CLunchTime) As DataObjectV341Parameter.CLunchTime
            ' Same ByRef pattern as ConvertItem: Nothing yields a new object, otherwise the given
            ' one and its existing OnTime and OffTime are overwritten field by field.
            If dest Is Nothing Then
                dest = New DataObjectV341Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                'Onime v52
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'offTime v52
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
        ''' convert OverTime V53 --> V52
        ''' </summary>
        ''' <param name="source">v53 source</param>
        ''' <param name="dest">v52 source</param>
        ''' <returns>dest v52 object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34Parameter.COverTime, ByRef dest As DataObjectV341Parameter.COverTime) As DataObjectV341Parameter.COverTime
            ' Same ByRef pattern: the password and its enable flag are copied unchanged into the
            ' given or new object.
            If dest Is Nothing Then
                dest = New DataObjectV341Parameter.COverTime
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
