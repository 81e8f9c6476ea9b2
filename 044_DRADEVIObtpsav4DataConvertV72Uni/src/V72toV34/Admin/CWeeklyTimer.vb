' Maps the V72 weekly timer administration setting onto its V34 counterpart. ConvertItem is the
' entry point: it copies the enable flag and the print permissions itself, builds a fresh V34
' collection of per-day timer entries through ConvertList, and hands the lunch-time and over-time
' parts to ConvertLunchTime and ConvertOverTime. Each Convert function fills the destination
' object it is given, or a new one when that is Nothing, and returns that same object. Callers may
' therefore use either the ByRef argument or the return value. No state is kept between calls, and
' the source is only read.
Namespace V72toV34.Admin
Public Class CWeeklyTimer

#Region " Convert "

    ''' <summary>
    ''' Convert the weekly timer setting.
    ''' </summary>
    ''' <param name="source">Source setting.</param>
    ''' <param name="dest">Destination setting; created when Nothing.</param>
    ''' <returns>The converted setting.</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, the object created here is written back to the caller's variable,
        ' so the caller sees it even if it ignores the return value.
        If IsNothing(dest) Then dest = New DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest

            .IsEnable = source.IsEnable
            ' The source list must not be Nothing, since Count is read directly. Either branch
            ' gives the destination a new collection, so any entries an existing dest already held
            ' are discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the existing .LunchTime lets the helper fill that object in place. When it
            ' is Nothing, a new object is created and stored back through both the ByRef property
            ' argument and this assignment.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the two print permissions are copied, into the Permission object dest already
            ' holds; no new one is made here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function
#End Region

#Region " Convert WeeklyTimerSettingList "
    ''' <summary>
    ''' Builds a new V34 collection with one entry per source entry, in the same order, so an empty
    ''' source yields an empty collection. Each entry's enable flag, week value and on/off times
    ''' (enable, GMT direction, hour, minute) are copied field by field without range checks.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        Dim DestList As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        While index < sourceList.Count

            ' A new object is created on each pass so that entries stay independent; reusing one
            ' would add the same reference to the list again and again.
            Dim objTimerSetting As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            objTimerSetting.IsEnable = sourceList.Item(index).IsEnable
            objTimerSetting.Week = sourceList.Item(index).Week
            With objTimerSetting
                With .OnTime
                    .Enable = sourceList.Item(index).OnTime.Enable
                    .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                    .Hour = sourceList.Item(index).OnTime.Hour
                    .Minute = sourceList.Item(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(index).OffTime.Enable
                    .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                    .Hour = sourceList.Item(index).OffTime.Hour
                    .Minute = sourceList.Item(index).OffTime.Minute
                End With

            End With

            DestList.Add(objTimerSetting)
            index = index + 1
        End While

        Return DestList
    End Function
#End Region

#Region " Convert LunchTime "
    ''' <summary>
    ''' Convert the lunch time setting.
    ''' </summary>
    ''' <param name="source">Source setting.</param>
    ''' <param name="dest">Destination setting; created when Nothing.</param>
    ''' <returns>The converted setting.</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If IsNothing(dest) Then dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
#End Region

#Region " Convert OverTime "
    ''' <summary>
    ''' Convert the over time setting.
    ''' </summary>
    ''' <param name="source">Source setting.</param>
    ''' <param name="dest">Destination setting; created when Nothing.</param>
    ''' <returns>The converted setting.</returns>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Only the enable flag, the password and its enable flag are carried over; the password is
        ' copied as given.
        If IsNothing(dest) Then dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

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
